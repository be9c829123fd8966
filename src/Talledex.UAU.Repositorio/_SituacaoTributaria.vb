' Maps rows of the SituacaoTributaria table onto typed properties over the base entity's ADO
' recordset, and builds the SQL that loads, inserts, updates and deletes those rows. Nested Where,
' Aggregate and Join builders each create per-column parameters on demand and register them with
' the entity's Query, caching one per column until a reset flushes them. Parameters supplies the
' ADO parameter for each column, and CreateParameters appends all eight in a fixed order that the
' insert and update commands depend on. The methods taking a SituacaoTributariaInfo run null
' checks first, then hand the object to the base class, keeping already loaded rows in step on add
' and delete.
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.UAUADODBUtil

Imports UAUADODB

'''<summary>
'''	Using this class you can update/create/delete/load one or more records from SituacaoTributaria table. 
'''</summary>
Public MustInherit Class _SituacaoTributaria
	Inherits SqlClientEntity

	''' <summary>
	''' One Field slot per column. Each typed property passes its slot together with the column name
	''' to GetField on every read and write.
	''' </summary>
	Private fields As New MyFields()

	''' <summary>
	''' QuerySource holds the table name. LoadAll, LoadByPrimaryKey, the insert and delete commands
	''' and every Where parameter read it, so it must be set before any of them run.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "SituacaoTributaria"
	End Sub

#Region "Where Clause"
	''' <summary>
	''' Builds equality filters for this entity's Query. Reading a column property here adds that
	''' column's condition once and returns the same WhereParameter on later reads, until
	''' WhereClauseReset runs.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class WhereClause

#Region "TearOff's"
		''' <summary>
		''' Uncached factory behind WhereClause. Each property read builds a new condition and adds
		''' it to the query, so reading it twice adds two conditions.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(clause As WhereClause)
				Me._clause = clause
			End Sub


			''' <summary>
			''' Pairs the column name with a fresh ADO parameter from Parameters.Num_st and the
			''' Equal operand, then registers it under the entity's QuerySource. The other seven
			''' properties below follow the same pattern for their own columns.
			''' </summary>
			Public ReadOnly Property Num_st() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_st, Parameters.Num_st, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Codigo_st() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_st, Parameters.Codigo_st, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_st() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_st, Parameters.Descricao_st, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_st() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_st, Parameters.Tipo_st, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_st() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_st, Parameters.AtInat_st, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_st() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_st, Parameters.UsrCad_st, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_st() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_st, Parameters.DataCad_st, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ExigeTributacao_st() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ExigeTributacao_st, Parameters.ExigeTributacao_st, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The owning clause, reached for its _entity so that tear-off parameters land in the
			''' same Query.
			''' </summary>
			Private _clause As WhereClause
		End Class
#End Region

		''' <summary>
		''' Lazily caches the tear-off result. The first read adds the Num_st condition to the
		''' query, and later reads return the same object, so setting a value on it twice changes
		''' one condition instead of adding two.
		''' </summary>
		Public ReadOnly Property Num_st() As WhereParameter
			Get
				If _Num_st_W Is Nothing Then
					_Num_st_W = TearOff.Num_st
				End If
				Return _Num_st_W
			End Get
		End Property

		Public ReadOnly Property Codigo_st() As WhereParameter
			Get
				If _Codigo_st_W Is Nothing Then
					_Codigo_st_W = TearOff.Codigo_st
				End If
				Return _Codigo_st_W
			End Get
		End Property

		Public ReadOnly Property Descricao_st() As WhereParameter
			Get
				If _Descricao_st_W Is Nothing Then
					_Descricao_st_W = TearOff.Descricao_st
				End If
				Return _Descricao_st_W
			End Get
		End Property

		Public ReadOnly Property Tipo_st() As WhereParameter
			Get
				If _Tipo_st_W Is Nothing Then
					_Tipo_st_W = TearOff.Tipo_st
				End If
				Return _Tipo_st_W
			End Get
		End Property

		Public ReadOnly Property AtInat_st() As WhereParameter
			Get
				If _AtInat_st_W Is Nothing Then
					_AtInat_st_W = TearOff.AtInat_st
				End If
				Return _AtInat_st_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_st() As WhereParameter
			Get
				If _UsrCad_st_W Is Nothing Then
					_UsrCad_st_W = TearOff.UsrCad_st
				End If
				Return _UsrCad_st_W
			End Get
		End Property

		Public ReadOnly Property DataCad_st() As WhereParameter
			Get
				If _DataCad_st_W Is Nothing Then
					_DataCad_st_W = TearOff.DataCad_st
				End If
				Return _DataCad_st_W
			End Get
		End Property

		Public ReadOnly Property ExigeTributacao_st() As WhereParameter
			Get
				If _ExigeTributacao_st_W Is Nothing Then
					_ExigeTributacao_st_W = TearOff.ExigeTributacao_st
				End If
				Return _ExigeTributacao_st_W
			End Get
		End Property


		''' <summary>
		''' Cache slots for the column properties above. Nothing here means the condition has not
		''' been added to the query since the last reset.
		''' </summary>
		Private _Num_st_W As WhereParameter = Nothing
		Private _Codigo_st_W As WhereParameter = Nothing
		Private _Descricao_st_W As WhereParameter = Nothing
		Private _Tipo_st_W As WhereParameter = Nothing
		Private _AtInat_st_W As WhereParameter = Nothing
		Private _UsrCad_st_W As WhereParameter = Nothing
		Private _DataCad_st_W As WhereParameter = Nothing
		Private _ExigeTributacao_st_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the caches and flushes the query's where parameters together. If only the query
		''' were flushed, the cached properties would keep returning parameters the query no longer
		''' holds, and if only the caches were cleared, the old conditions would stay in the SQL.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_st_W = Nothing
			_Codigo_st_W = Nothing
			_Descricao_st_W = Nothing
			_Tipo_st_W = Nothing
			_AtInat_st_W = Nothing
			_UsrCad_st_W = Nothing
			_DataCad_st_W = Nothing
			_ExigeTributacao_st_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' The entity whose Query receives every parameter this clause creates. It is set once by
		''' the constructor.
		''' </summary>
		Private _entity As BusinessEntity

		Private _tearOff As TearOffWhereParameter
		''' <summary>
		''' Created on first use and kept for the clause's lifetime, so it is always bound to this
		''' clause and its entity.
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
		''' The entity passed here is the one whose Query collects the conditions; Where passes Me.
		''' </summary>
		Public Sub New(entity As BusinessEntity)
			Me._entity = entity
		End Sub

	End Class

	''' <summary>
	''' One WhereClause per entity, created on first read, so conditions added through any reference
	''' to Where accumulate in the same Query.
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
	''' Same shape as WhereClause, but each column yields an AggregateParameter registered through
	''' AddAggregateParameter, with no table name and no operand.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class AggregateClause

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(clause As AggregateClause)
				Me._clause = clause
			End Sub


			''' <summary>
			''' Builds a new aggregate for Num_st and adds it to the query on every read. The local
			''' is named where, but it holds an aggregate. The seven properties below repeat this
			''' for their columns.
			''' </summary>
			Public ReadOnly Property Num_st() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_st, Parameters.Num_st)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Codigo_st() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_st, Parameters.Codigo_st)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_st() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_st, Parameters.Descricao_st)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_st() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_st, Parameters.Tipo_st)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_st() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_st, Parameters.AtInat_st)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_st() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_st, Parameters.UsrCad_st)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_st() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_st, Parameters.DataCad_st)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ExigeTributacao_st() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ExigeTributacao_st, Parameters.ExigeTributacao_st)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
#End Region

		''' <summary>
		''' Caches the first aggregate per column, so repeated reads configure one aggregate rather
		''' than adding several.
		''' </summary>
		Public ReadOnly Property Num_st() As AggregateParameter
			Get
				If _Num_st_W Is Nothing Then
					_Num_st_W = TearOff.Num_st
				End If
				Return _Num_st_W
			End Get
		End Property

		Public ReadOnly Property Codigo_st() As AggregateParameter
			Get
				If _Codigo_st_W Is Nothing Then
					_Codigo_st_W = TearOff.Codigo_st
				End If
				Return _Codigo_st_W
			End Get
		End Property

		Public ReadOnly Property Descricao_st() As AggregateParameter
			Get
				If _Descricao_st_W Is Nothing Then
					_Descricao_st_W = TearOff.Descricao_st
				End If
				Return _Descricao_st_W
			End Get
		End Property

		Public ReadOnly Property Tipo_st() As AggregateParameter
			Get
				If _Tipo_st_W Is Nothing Then
					_Tipo_st_W = TearOff.Tipo_st
				End If
				Return _Tipo_st_W
			End Get
		End Property

		Public ReadOnly Property AtInat_st() As AggregateParameter
			Get
				If _AtInat_st_W Is Nothing Then
					_AtInat_st_W = TearOff.AtInat_st
				End If
				Return _AtInat_st_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_st() As AggregateParameter
			Get
				If _UsrCad_st_W Is Nothing Then
					_UsrCad_st_W = TearOff.UsrCad_st
				End If
				Return _UsrCad_st_W
			End Get
		End Property

		Public ReadOnly Property DataCad_st() As AggregateParameter
			Get
				If _DataCad_st_W Is Nothing Then
					_DataCad_st_W = TearOff.DataCad_st
				End If
				Return _DataCad_st_W
			End Get
		End Property

		Public ReadOnly Property ExigeTributacao_st() As AggregateParameter
			Get
				If _ExigeTributacao_st_W Is Nothing Then
					_ExigeTributacao_st_W = TearOff.ExigeTributacao_st
				End If
				Return _ExigeTributacao_st_W
			End Get
		End Property


		''' <summary>
		''' Nothing means the column has no aggregate in the query since the last
		''' AggregateClauseReset.
		''' </summary>
		Private _Num_st_W As AggregateParameter = Nothing
		Private _Codigo_st_W As AggregateParameter = Nothing
		Private _Descricao_st_W As AggregateParameter = Nothing
		Private _Tipo_st_W As AggregateParameter = Nothing
		Private _AtInat_st_W As AggregateParameter = Nothing
		Private _UsrCad_st_W As AggregateParameter = Nothing
		Private _DataCad_st_W As AggregateParameter = Nothing
		Private _ExigeTributacao_st_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the caches and flushes the aggregate parameters from the query together, for the
		''' same reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Num_st_W = Nothing
			_Codigo_st_W = Nothing
			_Descricao_st_W = Nothing
			_Tipo_st_W = Nothing
			_AtInat_st_W = Nothing
			_UsrCad_st_W = Nothing
			_DataCad_st_W = Nothing
			_ExigeTributacao_st_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		''' <summary>
		''' Entity whose Query receives the aggregates. Aggregate passes Me.
		''' </summary>
		Private _entity As BusinessEntity

		Private _tearOff As TearOffAggregateParameter
		''' <summary>
		''' Lazily created factory bound to this clause. Its properties add to the query on every
		''' read; the cached properties above do not.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property


		Public Sub New(entity As BusinessEntity)
			Me._entity = entity
		End Sub

	End Class

	''' <summary>
	''' One AggregateClause per entity, created on first read.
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

#Region "Fields Methods"

	'<summary>
	'	This points to each 'column' in the table.
	'</summary>				
	Public Overridable Property Num_st As Integer
		Get
			' Reads the current row's Num_st through GetInteger. A null column goes through
			' whatever GetInteger does; use s_Num_st to see null as an empty string.
			Return Me.GetInteger(Me.GetField(Me.fields.Num_st, ColumnNames.Num_st))
		End Get
		Set(value As Integer)
			' Writes into the current recordset row. Which row that is depends on the last
			' navigation, AddNew or FindByPrimaryKey call.
			Me.SetInteger(Me.GetField(Me.fields.Num_st, ColumnNames.Num_st), value)
		End Set
	End Property

	'<summary>
	'	This points to each 'column' in the table.
	'</summary>				
	Public Overridable Property Codigo_st As String
		Get
			' Codigo_st is sent to the database as VarChar of size 3, per Parameters.Codigo_st.
			Return Me.GetString(Me.GetField(Me.fields.Codigo_st, ColumnNames.Codigo_st))
		End Get
		Set(value As String)
			Me.SetString(Me.GetField(Me.fields.Codigo_st, ColumnNames.Codigo_st), value)
		End Set
	End Property

	'<summary>
	'	This points to each 'column' in the table.
	'</summary>				
	Public Overridable Property Descricao_st As String
		Get
			Return Me.GetString(Me.GetField(Me.fields.Descricao_st, ColumnNames.Descricao_st))
		End Get
		Set(value As String)
			Me.SetString(Me.GetField(Me.fields.Descricao_st, ColumnNames.Descricao_st), value)
		End Set
	End Property

	'<summary>
	'	This points to each 'column' in the table.
	'</summary>				
	Public Overridable Property Tipo_st As Byte
		Get
			' Tipo_st and AtInat_st are Byte here and TinyInt in Parameters.
			Return Me.GetByte(Me.GetField(Me.fields.Tipo_st, ColumnNames.Tipo_st))
		End Get
		Set(value As Byte)
			Me.SetByte(Me.GetField(Me.fields.Tipo_st, ColumnNames.Tipo_st), value)
		End Set
	End Property

	'<summary>
	'	This points to each 'column' in the table.
	'</summary>				
	Public Overridable Property AtInat_st As Byte
		Get
			Return Me.GetByte(Me.GetField(Me.fields.AtInat_st, ColumnNames.AtInat_st))
		End Get
		Set(value As Byte)
			Me.SetByte(Me.GetField(Me.fields.AtInat_st, ColumnNames.AtInat_st), value)
		End Set
	End Property

	'<summary>
	'	This points to each 'column' in the table.
	'</summary>				
	Public Overridable Property UsrCad_st As String
		Get
			Return Me.GetString(Me.GetField(Me.fields.UsrCad_st, ColumnNames.UsrCad_st))
		End Get
		Set(value As String)
			Me.SetString(Me.GetField(Me.fields.UsrCad_st, ColumnNames.UsrCad_st), value)
		End Set
	End Property

	'<summary>
	'	This points to each 'column' in the table.
	'</summary>				
	Public Overridable Property DataCad_st As DateTime
		Get
			' DataCad_st maps to a DateTime column and is one of the fields that
			' ValidaDadosNotNull inspects.
			Return Me.GetDateTime(Me.GetField(Me.fields.DataCad_st, ColumnNames.DataCad_st))
		End Get
		Set(value As DateTime)
			Me.SetDateTime(Me.GetField(Me.fields.DataCad_st, ColumnNames.DataCad_st), value)
		End Set
	End Property

	'<summary>
	'	This points to each 'column' in the table.
	'</summary>				
	Public Overridable Property ExigeTributacao_st As Boolean
		Get
			' ExigeTributacao_st maps to a Bit column and is read through GetBoolean.
			Return Me.GetBoolean(Me.GetField(Me.fields.ExigeTributacao_st, ColumnNames.ExigeTributacao_st))
		End Get
		Set(value As Boolean)
			Me.SetBoolean(Me.GetField(Me.fields.ExigeTributacao_st, ColumnNames.ExigeTributacao_st), value)
		End Set
	End Property

	'<summary>
	'	This points to each 'column' in the table.
	'</summary>			
	Public Overridable Property s_Num_st As String
		Get
			' The string form reports a null column as String.Empty instead of passing it to the
			' typed getter. This lets callers bind text boxes without handling DBNull.
			If Me.IsColumnNull(ColumnNames.Num_st) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(Me.fields.Num_st, ColumnNames.Num_st))
			End If
		End Get
		Set

			' Empty text is the only value that writes a database null. Any other text is parsed
			' and routed through the typed Num_st setter.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Num_st)
			Else
				' For example, "42" is converted by SetIntegerAsString and stored as 42. What
				' happens with text that does not parse depends on SetIntegerAsString.
				Me.Num_st = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property

	'<summary>
	'	This points to each 'column' in the table.
	'</summary>			
	Public Overridable Property s_Codigo_st As String
		Get
			' Null reads as String.Empty, so a column that holds an empty string and a null column
			' look alike through this property.
			If Me.IsColumnNull(ColumnNames.Codigo_st) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.Codigo_st, ColumnNames.Codigo_st))
			End If
		End Get
		Set

			' Assigning String.Empty stores null, not an empty string. The database therefore
			' never receives "" through this property.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Codigo_st)
			Else
				Me.Codigo_st = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	'<summary>
	'	This points to each 'column' in the table.
	'</summary>			
	Public Overridable Property s_Descricao_st As String
		Get
			If Me.IsColumnNull(ColumnNames.Descricao_st) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.Descricao_st, ColumnNames.Descricao_st))
			End If
		End Get
		Set

			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Descricao_st)
			Else
				Me.Descricao_st = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	'<summary>
	'	This points to each 'column' in the table.
	'</summary>			
	Public Overridable Property s_Tipo_st As String
		Get
			If Me.IsColumnNull(ColumnNames.Tipo_st) Then
				Return String.Empty
			Else
				' Null Tipo_st reads as String.Empty; any stored byte comes back as text through
				' GetByteAsString.
				Return Me.GetByteAsString(Me.GetField(Me.fields.Tipo_st, ColumnNames.Tipo_st))
			End If
		End Get
		Set

			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Tipo_st)
			Else
				' Non-empty text is converted by SetByteAsString before the typed Byte setter
				' stores it.
				Me.Tipo_st = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	'<summary>
	'	This points to each 'column' in the table.
	'</summary>			
	Public Overridable Property s_AtInat_st As String
		Get
			If Me.IsColumnNull(ColumnNames.AtInat_st) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(Me.fields.AtInat_st, ColumnNames.AtInat_st))
			End If
		End Get
		Set

			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.AtInat_st)
			Else
				Me.AtInat_st = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	'<summary>
	'	This points to each 'column' in the table.
	'</summary>			
	Public Overridable Property s_UsrCad_st As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_st) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.UsrCad_st, ColumnNames.UsrCad_st))
			End If
		End Get
		Set

			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.UsrCad_st)
			Else
				Me.UsrCad_st = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	'<summary>
	'	This points to each 'column' in the table.
	'</summary>			
	Public Overridable Property s_DataCad_st As String
		Get
			' A null DataCad_st yields String.Empty rather than a formatted date.
			If Me.IsColumnNull(ColumnNames.DataCad_st) Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataCad_st, ColumnNames.DataCad_st))
			End If
		End Get
		Set

			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataCad_st)
			Else
				' Non-empty text is parsed by SetDateTimeAsString. Its accepted formats come from
				' that method, not from this property.
				Me.DataCad_st = Me.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	'<summary>
	'	This points to each 'column' in the table.
	'</summary>			
	Public Overridable Property s_ExigeTributacao_st As String
		Get
			If Me.IsColumnNull(ColumnNames.ExigeTributacao_st) Then
				Return String.Empty
			Else
				' Non-null values are rendered by GetBooleanAsString; null yields String.Empty
				' like the other string properties.
				Return Me.GetBooleanAsString(Me.GetField(Me.fields.ExigeTributacao_st, ColumnNames.ExigeTributacao_st))
			End If
		End Get
		Set

			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ExigeTributacao_st)
			Else
				' Text other than empty is converted by SetBooleanAsString before reaching the
				' typed Boolean setter.
				Me.ExigeTributacao_st = Me.SetBooleanAsString(value)
			End If
		End Set
	End Property


#End Region

#Region "Parameters"
	''' <summary>
	''' ADO parameter definitions for each column, named with an @ prefix. Command builders strip
	''' the @ to recover the column name, so each name here must match its column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters

		''' <summary>
		''' Built by a call to CriaADODBAParameter on each access, not cached in this class.
		''' </summary>
		Public Shared ReadOnly Property Num_st As UAUADODB.Parameter
			Get
				' A size of 0 is passed for the fixed-width types Int, TinyInt, DateTime and Bit.
				' The VarChar parameters below carry their lengths of 3, 255 and 8.
				Return CriaADODBAParameter("@Num_st", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Codigo_st As UAUADODB.Parameter
			Get
				' Length 3 matches Codigo_st. Descricao_st uses 255 and UsrCad_st uses 8.
				Return CriaADODBAParameter("@Codigo_st", SqlDbType.VarChar, 3)
			End Get
		End Property

		Public Shared ReadOnly Property Descricao_st As UAUADODB.Parameter
			Get
				Return CriaADODBAParameter("@Descricao_st", SqlDbType.VarChar, 255)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_st As UAUADODB.Parameter
			Get
				Return CriaADODBAParameter("@Tipo_st", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property AtInat_st As UAUADODB.Parameter
			Get
				Return CriaADODBAParameter("@AtInat_st", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_st As UAUADODB.Parameter
			Get
				Return CriaADODBAParameter("@UsrCad_st", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_st As UAUADODB.Parameter
			Get
				Return CriaADODBAParameter("@DataCad_st", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ExigeTributacao_st As UAUADODB.Parameter
			Get
				Return CriaADODBAParameter("@ExigeTributacao_st", SqlDbType.Bit, 0)
			End Get
		End Property

	End Class
#End Region

#Region "AddNew Insert Update Delete Load Overrides"

	''' <summary>
	''' Adds a blank row through the base class. The overload taking a SituacaoTributariaInfo also
	''' fills the row and may reuse an existing one.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub

	''' <summary>
	''' Loads every row of the table with a plain text command, passing Nothing for the parameter
	''' list since the SQL has no placeholders.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parms As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads at most the rows matching the one key column, Num_st, as named by GetPrimaryKeyFields.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Num_st As Integer) As Boolean

		Dim parms As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""

		' The ListDictionary maps the ADO parameter to its value, here the key passed in.
		parms.Add(Parameters.Num_st, Num_st)

		' CriaDeclaracaoParametros turns the parameter list into a text prefix that the SELECT is
		' appended to, so the command text starts with it.
		Dim sqlAccess As String = CriaDeclaracaoParametros(parms)

		' Only the WHERE keyword is written at this point. The key condition from
		' GetWherePrimaryKey is appended in the LoadFromSql call below.
		sqlAccess += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
		wherePrimaryKey = Me.GetWherePrimaryKey()

		' The final text is the parameter prefix, then SELECT * FROM [SituacaoTributaria] WHERE,
		' then the key condition, run as adCmdText.
		Return MyBase.LoadFromSql(sqlAccess + wherePrimaryKey, parms, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Lazily creates one SituacaoTributariaColumnNames per entity and returns the same instance
	''' afterwards, stored in arc.
	''' </summary>
	Public Function ColumnNamesCOM() As SituacaoTributariaColumnNames

		If arc Is Nothing Then
			arc = New SituacaoTributariaColumnNames()
		End If

		Return arc

	End Function

#End Region

#Region "Commands"
	''' <summary>
	''' Builds a positional INSERT covering all eight columns, with one ? per parameter in the order
	''' CreateParameters appended them.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim columnList As New StringBuilder()
		Dim valueList As New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		' Each column name comes from the parameter name with @ removed, so @Codigo_st becomes
		' [Codigo_st].
		For Each Param As UAUADODB.Parameter In cmd.Parameters

			columnList.Append("[")
			columnList.Append(Param.Name.Replace("@", ""))
			columnList.Append("],")

			' A comma follows every item, including the last; the String.Format below drops the
			' final character of each list.
			valueList.Append("?")
			valueList.Append(",")

		Next
		' With the eight parameters the text becomes INSERT INTO [SituacaoTributaria]
		' ([Num_st],[Codigo_st],...,[ExigeTributacao_st]) VALUES (?,?,?,?,?,?,?,?). Column and
		' placeholder counts match because both come from the same loop.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columnList.ToString(0, columnList.Length - 1), valueList.ToString(0, valueList.Length - 1))
		Return cmd

	End Function

	''' <summary>
	''' Appends all eight parameters and lets GetSQLUpdate build the SET and WHERE text from that
	''' collection, so its text must follow the same parameter order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Deletes by the key alone, so only the Num_st parameter is appended.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim deleteSql As New StringBuilder()

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' This parameter must be in the command before CriaDeclaracaoParametros reads it to build
		' the text prefix.
		cmd.Parameters.Append(SituacaoTributaria.Parameters.Num_st)

		' The declaration prefix replaces the command text, and the DELETE statement is appended
		' after it.
		cmd.CommandText = CriaDeclaracaoParametros(cmd)

		' The condition comes from GetWherePrimaryKey, built on the Num_st key from
		' GetPrimaryKeyFields.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		Return cmd

	End Function

	''' <summary>
	''' The append order is the positional order of the ? placeholders in the insert command.
	''' Reordering these lines, or adding a column here without a matching Parameters entry, shifts
	''' which value lands in which column.
	''' </summary>
	Private Sub CreateParameters(cmd As UAUADODB.Command)

		cmd.Parameters.Append(SituacaoTributaria.Parameters.Num_st)
		cmd.Parameters.Append(SituacaoTributaria.Parameters.Codigo_st)
		cmd.Parameters.Append(SituacaoTributaria.Parameters.Descricao_st)
		cmd.Parameters.Append(SituacaoTributaria.Parameters.Tipo_st)
		cmd.Parameters.Append(SituacaoTributaria.Parameters.AtInat_st)
		cmd.Parameters.Append(SituacaoTributaria.Parameters.UsrCad_st)
		cmd.Parameters.Append(SituacaoTributaria.Parameters.DataCad_st)
		cmd.Parameters.Append(SituacaoTributaria.Parameters.ExigeTributacao_st)

	End Sub

	''' <summary>
	''' Num_st is the only key column. LoadByPrimaryKey, GetDeleteCommand and both Delete methods
	''' rely on this single-column key.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Num_st"}
	End Function

#End Region

#Region "Navigate method"

	Public Sub Item(Index As Integer)

		' Navigation always restarts at the first row and steps forward. With RowCount 3:
		' Index 5 rewinds and calls MoveNext twice; Index 0 or any negative value only
		' rewinds; Index 2 calls MoveNext twice, landing on the third row, so the index is
		' zero-based.
		If Index >= MyBase.RowCount Then
			' Also covers an empty recordset: with RowCount 0, Index 0 takes this branch and the
			' loop from 0 To -2 runs no times, leaving only the rewind.
			MyBase.Rewind()
			For index1 As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next

		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For index1 As Integer = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If

	End Sub

#End Region

#Region "Joins"
	''' <summary>
	''' Wraps one JoinParameter so join conditions can be added per column of this table. A new
	''' wrapper is made on every JoinsProxy lookup, so the cached condition fields start empty each
	''' time.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause

		Public Sub New(JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Private _joinparameter As JoinParameter

		Private _tearOff As TearOffJoinParameter
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' Bound to the wrapped JoinParameter, not to this wrapper, so conditions it
					' adds land in the shared JoinConditions dictionary.
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adds a column from the joined table to the result list of the wrapped join.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the join's dictionary and the cached conditions together, so the next column
		''' property read creates and registers a new condition.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_st_J = Nothing
			Me._Codigo_st_J = Nothing
			Me._Descricao_st_J = Nothing
			Me._Tipo_st_J = Nothing
			Me._AtInat_st_J = Nothing
			Me._UsrCad_st_J = Nothing
			Me._DataCad_st_J = Nothing
			Me._ExigeTributacao_st_J = Nothing
		End Sub

		''' <summary>
		''' Returns the existing condition for a column if one is keyed, otherwise creates it with
		''' the given operand, so repeated calls for the same key never add a second entry.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condition As JoinCondition
			Dim columnIndexName As String

			If Not FromJoinClause Is Nothing Then
				' With a JoinClause whose alias is ST and @Codigo_st, the key is [ST].[Codigo_st].
				' Without a JoinClause the key is just Codigo_st.
				columnIndexName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			Else
				columnIndexName = ColumnParameter.Name.Replace("@", "")
			End If

			' An existing condition is returned as it stands. The Operand argument of a later call
			' does not change it.
			If Me._joinparameter.JoinConditions.ContainsKey(columnIndexName) Then
				condition = Me._joinparameter.JoinConditions(columnIndexName)
			Else
				condition = New JoinCondition(columnIndexName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(condition)
			End If

			Return condition

		End Function

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(clause As JoinParameter)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Num_st() As JoinCondition
				Get

					Dim where As JoinCondition

					' Reuses a condition already keyed by the column name, so the tear-off and
					' AddJoinCondition without a FromJoinClause share the same entry for Num_st.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_st) Then
						where = Me._clause.JoinConditions(ColumnNames.Num_st)
					Else
						' A new condition uses Equal and has SituacaoTributaria as its last
						' argument. The seven properties below follow the same lookup-or-create
						' pattern.
						where = New JoinCondition(ColumnNames.Num_st, Parameters.Num_st, "", WhereParameter.Operand.Equal, False, Nothing, "SituacaoTributaria")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Codigo_st() As JoinCondition
				Get

					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Codigo_st) Then
						where = Me._clause.JoinConditions(ColumnNames.Codigo_st)
					Else
						where = New JoinCondition(ColumnNames.Codigo_st, Parameters.Codigo_st, "", WhereParameter.Operand.Equal, False, Nothing, "SituacaoTributaria")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_st() As JoinCondition
				Get

					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descricao_st) Then
						where = Me._clause.JoinConditions(ColumnNames.Descricao_st)
					Else
						where = New JoinCondition(ColumnNames.Descricao_st, Parameters.Descricao_st, "", WhereParameter.Operand.Equal, False, Nothing, "SituacaoTributaria")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_st() As JoinCondition
				Get

					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_st) Then
						where = Me._clause.JoinConditions(ColumnNames.Tipo_st)
					Else
						where = New JoinCondition(ColumnNames.Tipo_st, Parameters.Tipo_st, "", WhereParameter.Operand.Equal, False, Nothing, "SituacaoTributaria")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_st() As JoinCondition
				Get

					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_st) Then
						where = Me._clause.JoinConditions(ColumnNames.AtInat_st)
					Else
						where = New JoinCondition(ColumnNames.AtInat_st, Parameters.AtInat_st, "", WhereParameter.Operand.Equal, False, Nothing, "SituacaoTributaria")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_st() As JoinCondition
				Get

					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_st) Then
						where = Me._clause.JoinConditions(ColumnNames.UsrCad_st)
					Else
						where = New JoinCondition(ColumnNames.UsrCad_st, Parameters.UsrCad_st, "", WhereParameter.Operand.Equal, False, Nothing, "SituacaoTributaria")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_st() As JoinCondition
				Get

					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_st) Then
						where = Me._clause.JoinConditions(ColumnNames.DataCad_st)
					Else
						where = New JoinCondition(ColumnNames.DataCad_st, Parameters.DataCad_st, "", WhereParameter.Operand.Equal, False, Nothing, "SituacaoTributaria")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ExigeTributacao_st() As JoinCondition
				Get

					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ExigeTributacao_st) Then
						where = Me._clause.JoinConditions(ColumnNames.ExigeTributacao_st)
					Else
						where = New JoinCondition(ColumnNames.ExigeTributacao_st, Parameters.ExigeTributacao_st, "", WhereParameter.Operand.Equal, False, Nothing, "SituacaoTributaria")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			''' <summary>
			''' The join whose JoinConditions dictionary all tear-off properties read and fill.
			''' </summary>
			Private _clause As JoinParameter
		End Class
#End Region

		''' <summary>
		''' Caches the tear-off result per wrapper. Because the dictionary already deduplicates, the
		''' cache mainly saves the lookup.
		''' </summary>
		Public ReadOnly Property Num_st() As JoinCondition
			Get
				If _Num_st_J Is Nothing Then
					_Num_st_J = TearOff.Num_st
				End If
				Return _Num_st_J
			End Get
		End Property

		Public ReadOnly Property Codigo_st() As JoinCondition
			Get
				If _Codigo_st_J Is Nothing Then
					_Codigo_st_J = TearOff.Codigo_st
				End If
				Return _Codigo_st_J
			End Get
		End Property

		Public ReadOnly Property Descricao_st() As JoinCondition
			Get
				If _Descricao_st_J Is Nothing Then
					_Descricao_st_J = TearOff.Descricao_st
				End If
				Return _Descricao_st_J
			End Get
		End Property

		Public ReadOnly Property Tipo_st() As JoinCondition
			Get
				If _Tipo_st_J Is Nothing Then
					_Tipo_st_J = TearOff.Tipo_st
				End If
				Return _Tipo_st_J
			End Get
		End Property

		Public ReadOnly Property AtInat_st() As JoinCondition
			Get
				If _AtInat_st_J Is Nothing Then
					_AtInat_st_J = TearOff.AtInat_st
				End If
				Return _AtInat_st_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_st() As JoinCondition
			Get
				If _UsrCad_st_J Is Nothing Then
					_UsrCad_st_J = TearOff.UsrCad_st
				End If
				Return _UsrCad_st_J
			End Get
		End Property

		Public ReadOnly Property DataCad_st() As JoinCondition
			Get
				If _DataCad_st_J Is Nothing Then
					_DataCad_st_J = TearOff.DataCad_st
				End If
				Return _DataCad_st_J
			End Get
		End Property

		Public ReadOnly Property ExigeTributacao_st() As JoinCondition
			Get
				If _ExigeTributacao_st_J Is Nothing Then
					_ExigeTributacao_st_J = TearOff.ExigeTributacao_st
				End If
				Return _ExigeTributacao_st_J
			End Get
		End Property


		''' <summary>
		''' Cache slots cleared by ClearJoinConditions; Nothing means the next read goes through the
		''' tear-off.
		''' </summary>
		Private _Num_st_J As JoinCondition = Nothing
		Private _Codigo_st_J As JoinCondition = Nothing
		Private _Descricao_st_J As JoinCondition = Nothing
		Private _Tipo_st_J As JoinCondition = Nothing
		Private _AtInat_st_J As JoinCondition = Nothing
		Private _UsrCad_st_J As JoinCondition = Nothing
		Private _DataCad_st_J As JoinCondition = Nothing
		Private _ExigeTributacao_st_J As JoinCondition = Nothing


	End Class

	''' <summary>
	''' Indexed by the joined alias, it returns a new JoinClause around the stored JoinParameter, or
	''' Nothing when the alias is not present.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Public Default ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' Not cached: two lookups of the same alias give different wrappers over the
					' same JoinParameter.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

	''' <summary>
	''' Created on first read and handed to Query.SetJoins once, so later joins added through this
	''' proxy belong to the same query.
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

	Private _joins As JoinsProxy = Nothing

#End Region

#Region "Strongly Typed Fields"

	'<summary>
	'	This points to each 'column' in the table.
	'</summary>	
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames
		''' <summary>
		''' Column names as constants, used as keys for fields, where, aggregate and join
		''' parameters. Each must match the name Parameters gives after the @.
		''' </summary>
		Public Const Num_st As String = "Num_st"
		Public Const Codigo_st As String = "Codigo_st"
		Public Const Descricao_st As String = "Descricao_st"
		Public Const Tipo_st As String = "Tipo_st"
		Public Const AtInat_st As String = "AtInat_st"
		Public Const UsrCad_st As String = "UsrCad_st"
		Public Const DataCad_st As String = "DataCad_st"
		Public Const ExigeTributacao_st As String = "ExigeTributacao_st"
	End Class

	''' <summary>
	''' Exposes the same names as instance properties for COM clients, since ColumnNames is hidden
	''' from COM and only offers constants. ColumnNamesCOM hands out a shared instance.
	''' </summary>
	<ComClass()>
	Public Class SituacaoTributariaColumnNames

		Public Sub New()

		End Sub

		Public ReadOnly Property Num_st() As String
			Get
				Return ColumnNames.Num_st
			End Get
		End Property

		Public ReadOnly Property Codigo_st() As String
			Get
				Return ColumnNames.Codigo_st
			End Get
		End Property

		Public ReadOnly Property Descricao_st() As String
			Get
				Return ColumnNames.Descricao_st
			End Get
		End Property

		Public ReadOnly Property Tipo_st() As String
			Get
				Return ColumnNames.Tipo_st
			End Get
		End Property

		Public ReadOnly Property AtInat_st() As String
			Get
				Return ColumnNames.AtInat_st
			End Get
		End Property

		Public ReadOnly Property UsrCad_st() As String
			Get
				Return ColumnNames.UsrCad_st
			End Get
		End Property

		Public ReadOnly Property DataCad_st() As String
			Get
				Return ColumnNames.DataCad_st
			End Get
		End Property

		Public ReadOnly Property ExigeTributacao_st() As String
			Get
				Return ColumnNames.ExigeTributacao_st
			End Get
		End Property

	End Class

#End Region

	''' <summary>
	''' Holds the instance returned by ColumnNamesCOM; it stays Nothing until the first call.
	''' </summary>
	Private arc As SituacaoTributariaColumnNames


#Region "String Properties"

	''' <summary>
	''' Plain holder of eight UAUADODB.Field slots, one per column, private to this entity.
	''' </summary>
	Private Class MyFields
		Public Property Num_st() As UAUADODB.Field
		Public Property Codigo_st() As UAUADODB.Field
		Public Property Descricao_st() As UAUADODB.Field
		Public Property Tipo_st() As UAUADODB.Field
		Public Property AtInat_st() As UAUADODB.Field
		Public Property UsrCad_st() As UAUADODB.Field
		Public Property DataCad_st() As UAUADODB.Field
		Public Property ExigeTributacao_st() As UAUADODB.Field
	End Class
#End Region

#Region "Methods"
	'-----------------------------------------------------------------------
	'-------- Retrieved from sp_CapturaSituacaoTributaria V5 ---------------
	'-----------------------------------------------------------------------
	Private Sub ValidaDados(objSituacaoTributariaInfo As SituacaoTributariaInfo)
		' Runs the not-null checks; any exception, including ExceptionValoresInvalidos, is
		' rethrown unchanged to the caller.
		Try

			' ###########################################################################
			' Esta rotina e de responsabilidade da camada de negocios. Seu preenchimento
			' devera ser feito quando for convertida a camada em .net
			' Campos que possuem o caracteristico ID deverao ser colocados como campos 
			' somente leitura
			' ###########################################################################

			' Campos que nao podem ser nulos
			ValidaDadosNotNull(objSituacaoTributariaInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub
	'-----------------------------------------------------------------------
	'-------- Retrieved from sp_CapturaSituacaoTributaria V5 ---------------
	'-----------------------------------------------------------------------
	Private Sub ValidaDELETE(Num_st As Integer)

		' ###########################################################################
		' Esta rotina e de responsabilidade da camada de negocios. Seu preenchimento
		' devera ser feito quando for convertida a camada em .net
		' ###########################################################################

	End Sub
	'-----------------------------------------------------------------------
	'-------- Retrieved from sp_CapturaSituacaoTributaria V5 ---------------
	'-----------------------------------------------------------------------
	Private Sub ValidaDadosNotNull(objSituacaoTributariaInfo As SituacaoTributariaInfo)
		' Collects the names of the missing fields into one comma-terminated list and throws once,
		' so the caller sees every missing field, not just the first.
		Dim campos As String = ""

		Try

			' Verifica se Existe Algum Campo Nulo
			If objSituacaoTributariaInfo.Codigo_st Is Nothing Then _
				campos = campos & "Codigo_st,"
			If objSituacaoTributariaInfo.Descricao_st Is Nothing Then _
				campos = campos & "Descricao_st,"
			If objSituacaoTributariaInfo.UsrCad_st Is Nothing Then _
				campos = campos & "UsrCad_st,"
			If objSituacaoTributariaInfo.DataCad_st = "#12:00:00 AM#" Then _
				campos = campos & "DataCad_st,"
			' For example, with Codigo_st and UsrCad_st both Nothing, campos is
			' Codigo_st,UsrCad_st, and it goes out as the second argument of
			' ExceptionValoresInvalidos. Num_st, Tipo_st, AtInat_st and ExigeTributacao_st are not
			' checked here.
			If campos <> "" Then
				Throw New ExceptionValoresInvalidos("", campos)
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub
	'-----------------------------------------------------------------------
	'-------- Retrieved from sp_CapturaSituacaoTributaria V1 ---------------
	'-----------------------------------------------------------------------
	Public Overloads Sub AddNew(objSituacaoTributariaInfo As SituacaoTributariaInfo)


		' Validates first, so an invalid info adds no row. Then it positions on a row to fill: an
		' existing loaded row with the same key, or a new one.
		Try

			ValidaDados(objSituacaoTributariaInfo)

			' With rows loaded, a row whose key matches is reused and overwritten instead of being
			' duplicated. With no rows loaded, a new row is always added.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objSituacaoTributariaInfo)

				' EOF after FindByPrimaryKey means the key was not found among the loaded rows, so
				' a new row is added.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If

			Else

				MyBase.AddNew()

			End If

			'-----------------------------------------------------------------------
			Me.Num_st = objSituacaoTributariaInfo.Num_st
			' All eight values are copied onto whichever row is current now, either the matched
			' row or the new one.
			Me.Codigo_st = objSituacaoTributariaInfo.Codigo_st
			Me.Descricao_st = objSituacaoTributariaInfo.Descricao_st
			Me.Tipo_st = objSituacaoTributariaInfo.Tipo_st
			Me.AtInat_st = objSituacaoTributariaInfo.AtInat_st
			Me.UsrCad_st = objSituacaoTributariaInfo.UsrCad_st
			Me.DataCad_st = objSituacaoTributariaInfo.DataCad_st
			Me.ExigeTributacao_st = objSituacaoTributariaInfo.ExigeTributacao_st

		Catch ex As Exception
			Throw
		End Try

	End Sub
	'-----------------------------------------------------------------------
	'-------- Retrieved from sp_CapturaSituacaoTributaria V1 ---------------
	'-----------------------------------------------------------------------
	Public Sub Insert(objSituacaoTributariaInfo As SituacaoTributariaInfo)

		' Validates, then passes the whole info object to the base Insert. Nothing is written if
		' validation throws.
		Try

			ValidaDados(objSituacaoTributariaInfo)
			MyBase.Insert(objSituacaoTributariaInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub
	'-----------------------------------------------------------------------
	'-------- Retrieved from sp_CapturaSituacaoTributaria V2 ---------------
	'-----------------------------------------------------------------------
	Public Sub Alter(objSituacaoTributariaInfo As SituacaoTributariaInfo)

		' Same validate-then-delegate order as Insert, using the base Alter.
		Try

			ValidaDados(objSituacaoTributariaInfo)
			MyBase.Alter(objSituacaoTributariaInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub
	'-----------------------------------------------------------------------
	'-------- Retrieved from sp_CapturaSituacaoTributaria V4 ---------------
	'-----------------------------------------------------------------------
	Public Sub Delete(Num_st As Integer)

		Try

			' Chama rotina de validacao do Delete
			ValidaDELETE(Num_st)
			' Wraps the key in a new info object so both overloads share one path. Only Num_st is
			' set; the other fields keep their defaults.
			Dim objSituacaoTributariaInfo As SituacaoTributariaInfo = New SituacaoTributariaInfo()
			objSituacaoTributariaInfo.Num_st = Num_st
			Delete(objSituacaoTributariaInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub
	'-----------------------------------------------------------------------
	'-------- Retrieved from sp_CapturaSituacaoTributaria V4 ---------------
	'-----------------------------------------------------------------------
	Public Sub Delete(objSituacaoTributariaInfo As SituacaoTributariaInfo)

		Dim objSituacaoTributaria As SituacaoTributaria = New SituacaoTributaria()

		Try

			'Chama rotina de validacao do Delete
			ValidaDELETE(objSituacaoTributariaInfo.Num_st)
			' The base Delete runs before any local change. If it throws, the loaded recordset
			' still holds the row.
			MyBase.Delete(objSituacaoTributariaInfo)

			' With rows loaded, the deleted row is also removed from the local recordset, so
			' loaded data matches the table. The current position and filter are saved first and
			' restored after.
			If Me.RowCount <> 0 Then

				'Salva a posicao e filtro corrente
				Me.ArmazenarPosicaoEFiltro()

				'Buscar a proxima posicao
				Dim st As SituacaoTributariaInfo = New SituacaoTributariaInfo()
				st.Num_st = objSituacaoTributariaInfo.Num_st

				' A separate info carrying only the key locates the row, which leaves the caller's
				' object untouched.
				Me.FindByPrimaryKey(st)

				If Me.DefaultView.EOF = False Then
					' Only a row that was found is deleted from the view, and that deletion is
					' accepted at once. When the key was not loaded, nothing changes locally.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					'EXECUTA A CLASSE PAI PARA CONCLUIR A OPERACAO
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				'Restaura a posicao e filtro corrente
				Me.RestaurarPosicaoFiltro()

			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub
	'-----------------------------------------------------------------------
	'-------- Retrieved from sp_CapturaSituacaoTributaria V8 ---------------
	'-----------------------------------------------------------------------
	Public Function GetInfoData() As SituacaoTributariaInfo


		' A new info object on every call, so callers never share it with the entity or with one
		' another.
		Dim objInfo As New SituacaoTributariaInfo()


		' The fields are copied only when neither BOF nor EOF is true; ADO sets one of
		' them when there is no current row, and then the info comes back with its default
		' values.
		If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then

			objInfo.Num_st = Me.Num_st
			objInfo.Codigo_st = Me.Codigo_st
			objInfo.Descricao_st = Me.Descricao_st
			objInfo.Tipo_st = Me.Tipo_st
			objInfo.AtInat_st = Me.AtInat_st
			objInfo.UsrCad_st = Me.UsrCad_st
			objInfo.DataCad_st = Me.DataCad_st
			objInfo.ExigeTributacao_st = Me.ExigeTributacao_st
		End If

		Return objInfo

	End Function
#End Region

End Class
