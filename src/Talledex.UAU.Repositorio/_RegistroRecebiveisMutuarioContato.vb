' Maps one SQL Server table, named by QuerySource, onto an ADO-style recordset entity. Typed and
' string properties read and write the columns of the current row, and the insert, update and
' delete commands are built from one fixed list of eight parameters. Queries are composed through
' three nested helpers, WhereClause, AggregateClause and JoinClause; each registers column
' parameters with the base Query object the first time a column is touched, and caches them so
' later touches reuse the same object. The Info-based methods AddNew, Insert and Alter first run
' the not-null validation and then hand off to the base entity, and AddNew and Delete also keep
' the locally loaded rows in step. Parameters, ColumnNames, the COM column-name class,
' CreateParameters and MyFields all spell the same eight columns, so adding or renaming a column
' means changing all of them together.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Declared MustInherit, so callers work through a derived class. The recordset, the cursor and the
''' SQL helpers all come from the inherited SqlClientEntity.
''' </summary>
Public MustInherit Class _RegistroRecebiveisMutuarioContato
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column; every typed property hands its slot, together with the
	''' column name, to the base GetField.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' Created on first use of the Where property and then kept, so the parameters cached inside it
	''' persist across calls until WhereClauseReset.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created on first use of the Aggregate property and then kept, so its cached parameters
	''' persist until AggregateClauseReset.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created on first use of Joins, which is also the only place where it is registered with
	''' Query.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Backing instance for ColumnNamesCOM, built lazily and then returned on every later call.
	''' </summary>
	Private aow As RegistroRecebiveisMutuarioContatoColumnNames

	#Region "Where Clause"
	''' <summary>
	''' Builds equality filters on this table's columns and adds each one to the owning entity's
	''' Query under its QuerySource. There are two entry points: the cached properties return one
	''' parameter per column, while the TearOff properties add a new one on every read, which lets
	''' the same column appear in several conditions.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

		#Region "TearOff's"
		''' <summary>
		''' Each property here creates a WhereParameter with the Equal operand, the column name from
		''' ColumnNames and a typed template from Parameters, and registers it immediately. Reading
		''' a property twice therefore adds two conditions to the query.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffWhereParameter

			''' <summary>
			''' Keeps the parent clause so the properties can reach its private entity, which a
			''' nested class is allowed to read.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_rrmc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_rrmc, Parameters.Num_rrmc, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so simply reading this property
					' changes the query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoOperacao_rrmc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoOperacao_rrmc, Parameters.TipoOperacao_rrmc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_rrmc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_rrmc, Parameters.DataCad_rrmc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UserCad_rrmc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UserCad_rrmc, Parameters.UserCad_rrmc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_rrmc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_rrmc, Parameters.CodPes_rrmc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RefExtContato_rrmc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.RefExtContato_rrmc, Parameters.RefExtContato_rrmc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PayloadBody_rrmc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PayloadBody_rrmc, Parameters.PayloadBody_rrmc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PayloadResponse_rrmc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PayloadResponse_rrmc, Parameters.PayloadResponse_rrmc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause As WhereClause
		End Class
		#End Region

		''' <summary>
		''' Calls the tear-off only while the cache is empty. After the first read, the same
		''' WhereParameter is returned without adding another condition, so repeated reads all refer
		''' to one condition.
		''' </summary>
		Public ReadOnly Property Num_rrmc() As WhereParameter
			Get
				If _Num_rrmc_W Is Nothing Then
					_Num_rrmc_W = TearOff.Num_rrmc
				End If
				Return _Num_rrmc_W
			End Get
		End Property

		Public ReadOnly Property TipoOperacao_rrmc() As WhereParameter
			Get
				If _TipoOperacao_rrmc_W Is Nothing Then
					_TipoOperacao_rrmc_W = TearOff.TipoOperacao_rrmc
				End If
				Return _TipoOperacao_rrmc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_rrmc() As WhereParameter
			Get
				If _DataCad_rrmc_W Is Nothing Then
					_DataCad_rrmc_W = TearOff.DataCad_rrmc
				End If
				Return _DataCad_rrmc_W
			End Get
		End Property

		Public ReadOnly Property UserCad_rrmc() As WhereParameter
			Get
				If _UserCad_rrmc_W Is Nothing Then
					_UserCad_rrmc_W = TearOff.UserCad_rrmc
				End If
				Return _UserCad_rrmc_W
			End Get
		End Property

		Public ReadOnly Property CodPes_rrmc() As WhereParameter
			Get
				If _CodPes_rrmc_W Is Nothing Then
					_CodPes_rrmc_W = TearOff.CodPes_rrmc
				End If
				Return _CodPes_rrmc_W
			End Get
		End Property

		Public ReadOnly Property RefExtContato_rrmc() As WhereParameter
			Get
				If _RefExtContato_rrmc_W Is Nothing Then
					_RefExtContato_rrmc_W = TearOff.RefExtContato_rrmc
				End If
				Return _RefExtContato_rrmc_W
			End Get
		End Property

		Public ReadOnly Property PayloadBody_rrmc() As WhereParameter
			Get
				If _PayloadBody_rrmc_W Is Nothing Then
					_PayloadBody_rrmc_W = TearOff.PayloadBody_rrmc
				End If
				Return _PayloadBody_rrmc_W
			End Get
		End Property

		Public ReadOnly Property PayloadResponse_rrmc() As WhereParameter
			Get
				If _PayloadResponse_rrmc_W Is Nothing Then
					_PayloadResponse_rrmc_W = TearOff.PayloadResponse_rrmc
				End If
				Return _PayloadResponse_rrmc_W
			End Get
		End Property

		''' <summary>
		''' Per-column caches, filled by the properties above and emptied only by WhereClauseReset.
		''' </summary>
		Private _Num_rrmc_W As WhereParameter = Nothing
		Private _TipoOperacao_rrmc_W As WhereParameter = Nothing
		Private _DataCad_rrmc_W As WhereParameter = Nothing
		Private _UserCad_rrmc_W As WhereParameter = Nothing
		Private _CodPes_rrmc_W As WhereParameter = Nothing
		Private _RefExtContato_rrmc_W As WhereParameter = Nothing
		Private _PayloadBody_rrmc_W As WhereParameter = Nothing
		Private _PayloadResponse_rrmc_W As WhereParameter = Nothing

		''' <summary>
		''' Clears both sides of the filter state: the cached parameters here and the parameters
		''' already registered in Query. Clearing only the caches would leave the old conditions in
		''' the query. Flushing only the query would let the properties hand back parameters that
		''' are no longer part of it.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_rrmc_W = Nothing
			_TipoOperacao_rrmc_W = Nothing
			_DataCad_rrmc_W = Nothing
			_UserCad_rrmc_W = Nothing
			_CodPes_rrmc_W = Nothing
			_RefExtContato_rrmc_W = Nothing
			_PayloadBody_rrmc_W = Nothing
			_PayloadResponse_rrmc_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' The entity whose Query receives every parameter. The Where property sets it once,
		''' through this constructor, to the owning entity.
		''' </summary>
		Private _entity As BusinessEntity
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Private _tearOff As TearOffWhereParameter
		''' <summary>
		''' Built lazily and reused; it holds no per-column state of its own, so one shared instance
		''' is enough.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	End Class

	#End Region

	#Region "Aggregate Clause"
	''' <summary>
	''' Mirrors the where clause, but registers AggregateParameter objects through
	''' AddAggregateParameter and passes no QuerySource.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' As with the where tear-offs, each read creates and registers a fresh aggregate parameter
		''' for the column.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_rrmc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_rrmc, Parameters.Num_rrmc)
					' Registration happens in the getter, so every read of a tear-off property
					' adds one more aggregate entry.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoOperacao_rrmc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoOperacao_rrmc, Parameters.TipoOperacao_rrmc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_rrmc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_rrmc, Parameters.DataCad_rrmc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UserCad_rrmc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UserCad_rrmc, Parameters.UserCad_rrmc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_rrmc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_rrmc, Parameters.CodPes_rrmc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RefExtContato_rrmc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RefExtContato_rrmc, Parameters.RefExtContato_rrmc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PayloadBody_rrmc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PayloadBody_rrmc, Parameters.PayloadBody_rrmc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PayloadResponse_rrmc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PayloadResponse_rrmc, Parameters.PayloadResponse_rrmc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause As AggregateClause
		End Class
		#End Region

		''' <summary>
		''' Cached, so repeated reads reuse one aggregate entry until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Num_rrmc() As AggregateParameter
			Get
				If _Num_rrmc_W Is Nothing Then
					_Num_rrmc_W = TearOff.Num_rrmc
				End If
				Return _Num_rrmc_W
			End Get
		End Property

		Public ReadOnly Property TipoOperacao_rrmc() As AggregateParameter
			Get
				If _TipoOperacao_rrmc_W Is Nothing Then
					_TipoOperacao_rrmc_W = TearOff.TipoOperacao_rrmc
				End If
				Return _TipoOperacao_rrmc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_rrmc() As AggregateParameter
			Get
				If _DataCad_rrmc_W Is Nothing Then
					_DataCad_rrmc_W = TearOff.DataCad_rrmc
				End If
				Return _DataCad_rrmc_W
			End Get
		End Property

		Public ReadOnly Property UserCad_rrmc() As AggregateParameter
			Get
				If _UserCad_rrmc_W Is Nothing Then
					_UserCad_rrmc_W = TearOff.UserCad_rrmc
				End If
				Return _UserCad_rrmc_W
			End Get
		End Property

		Public ReadOnly Property CodPes_rrmc() As AggregateParameter
			Get
				If _CodPes_rrmc_W Is Nothing Then
					_CodPes_rrmc_W = TearOff.CodPes_rrmc
				End If
				Return _CodPes_rrmc_W
			End Get
		End Property

		Public ReadOnly Property RefExtContato_rrmc() As AggregateParameter
			Get
				If _RefExtContato_rrmc_W Is Nothing Then
					_RefExtContato_rrmc_W = TearOff.RefExtContato_rrmc
				End If
				Return _RefExtContato_rrmc_W
			End Get
		End Property

		Public ReadOnly Property PayloadBody_rrmc() As AggregateParameter
			Get
				If _PayloadBody_rrmc_W Is Nothing Then
					_PayloadBody_rrmc_W = TearOff.PayloadBody_rrmc
				End If
				Return _PayloadBody_rrmc_W
			End Get
		End Property

		Public ReadOnly Property PayloadResponse_rrmc() As AggregateParameter
			Get
				If _PayloadResponse_rrmc_W Is Nothing Then
					_PayloadResponse_rrmc_W = TearOff.PayloadResponse_rrmc
				End If
				Return _PayloadResponse_rrmc_W
			End Get
		End Property

		Private _Num_rrmc_W As AggregateParameter = Nothing
		Private _TipoOperacao_rrmc_W As AggregateParameter = Nothing
		Private _DataCad_rrmc_W As AggregateParameter = Nothing
		Private _UserCad_rrmc_W As AggregateParameter = Nothing
		Private _CodPes_rrmc_W As AggregateParameter = Nothing
		Private _RefExtContato_rrmc_W As AggregateParameter = Nothing
		Private _PayloadBody_rrmc_W As AggregateParameter = Nothing
		Private _PayloadResponse_rrmc_W As AggregateParameter = Nothing

		''' <summary>
		''' Empties the caches and flushes the aggregate parameters from Query in one step, for the
		''' same reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Num_rrmc_W = Nothing
			_TipoOperacao_rrmc_W = Nothing
			_DataCad_rrmc_W = Nothing
			_UserCad_rrmc_W = Nothing
			_CodPes_rrmc_W = Nothing
			_RefExtContato_rrmc_W = Nothing
			_PayloadBody_rrmc_W = Nothing
			_PayloadResponse_rrmc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Private _tearOff As TearOffAggregateParameter
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	End Class

	#End Region

	#Region "JoinClause"
	''' <summary>
	''' Wraps one JoinParameter, the join entry for a joined alias, and adds join conditions to it.
	''' The conditions are keyed by column name in the JoinConditions dictionary of that parameter.
	''' This dictionary is the shared state that prevents duplicates, even across separate
	''' JoinClause wrappers of the same entry.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause
		#Region "JoinParameter TearOff's"
		''' <summary>
		''' Unlike the where and aggregate tear-offs, each property here first looks up the column
		''' name in JoinConditions and returns any condition already there. It creates and adds a
		''' condition only when the key is absent, so repeated reads never duplicate one.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_rrmc() As JoinCondition
				Get
					Dim where As JoinCondition
					' The lookup key is the bare column name, the same string the new condition is
					' constructed with, so later reads find it.
					If _clause.JoinConditions.ContainsKey("Num_rrmc") Then
						where = _clause.JoinConditions("Num_rrmc")
					Else
						' New conditions use Equal, an empty third argument, and the same table
						' name that the constructor assigns to QuerySource as the last argument.
						' AddJoinCondition below passes Nothing in that position instead.
						where = New JoinCondition("Num_rrmc", Parameters.Num_rrmc, "", WhereParameter.Operand.Equal, False, Nothing, _
							"RegistroRecebiveisMutuarioContato")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoOperacao_rrmc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("TipoOperacao_rrmc") Then
						where = _clause.JoinConditions("TipoOperacao_rrmc")
					Else
						where = New JoinCondition("TipoOperacao_rrmc", Parameters.TipoOperacao_rrmc, "", WhereParameter.Operand.Equal, False, Nothing, _
							"RegistroRecebiveisMutuarioContato")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_rrmc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataCad_rrmc") Then
						where = _clause.JoinConditions("DataCad_rrmc")
					Else
						where = New JoinCondition("DataCad_rrmc", Parameters.DataCad_rrmc, "", WhereParameter.Operand.Equal, False, Nothing, _
							"RegistroRecebiveisMutuarioContato")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UserCad_rrmc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("UserCad_rrmc") Then
						where = _clause.JoinConditions("UserCad_rrmc")
					Else
						where = New JoinCondition("UserCad_rrmc", Parameters.UserCad_rrmc, "", WhereParameter.Operand.Equal, False, Nothing, _
							"RegistroRecebiveisMutuarioContato")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_rrmc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("CodPes_rrmc") Then
						where = _clause.JoinConditions("CodPes_rrmc")
					Else
						where = New JoinCondition("CodPes_rrmc", Parameters.CodPes_rrmc, "", WhereParameter.Operand.Equal, False, Nothing, _
							"RegistroRecebiveisMutuarioContato")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property RefExtContato_rrmc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("RefExtContato_rrmc") Then
						where = _clause.JoinConditions("RefExtContato_rrmc")
					Else
						where = New JoinCondition("RefExtContato_rrmc", Parameters.RefExtContato_rrmc, "", WhereParameter.Operand.Equal, False, Nothing, _
							"RegistroRecebiveisMutuarioContato")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property PayloadBody_rrmc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("PayloadBody_rrmc") Then
						where = _clause.JoinConditions("PayloadBody_rrmc")
					Else
						where = New JoinCondition("PayloadBody_rrmc", Parameters.PayloadBody_rrmc, "", WhereParameter.Operand.Equal, False, Nothing, _
							"RegistroRecebiveisMutuarioContato")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property PayloadResponse_rrmc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("PayloadResponse_rrmc") Then
						where = _clause.JoinConditions("PayloadResponse_rrmc")
					Else
						where = New JoinCondition("PayloadResponse_rrmc", Parameters.PayloadResponse_rrmc, "", WhereParameter.Operand.Equal, False, Nothing, _
							"RegistroRecebiveisMutuarioContato")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Private _clause As JoinParameter
		End Class
		#End Region

		''' <summary>
		''' A second cache on top of the dictionary lookup. JoinsProxy.Item builds a new JoinClause
		''' on every call, so this cache lasts only as long as one wrapper, while the dictionary
		''' persists in the JoinParameter.
		''' </summary>
		Public ReadOnly Property Num_rrmc() As JoinCondition
			Get
				If _Num_rrmc_J Is Nothing Then
					_Num_rrmc_J = TearOff.Num_rrmc
				End If
				Return _Num_rrmc_J
			End Get
		End Property

		Public ReadOnly Property TipoOperacao_rrmc() As JoinCondition
			Get
				If _TipoOperacao_rrmc_J Is Nothing Then
					_TipoOperacao_rrmc_J = TearOff.TipoOperacao_rrmc
				End If
				Return _TipoOperacao_rrmc_J
			End Get
		End Property

		Public ReadOnly Property DataCad_rrmc() As JoinCondition
			Get
				If _DataCad_rrmc_J Is Nothing Then
					_DataCad_rrmc_J = TearOff.DataCad_rrmc
				End If
				Return _DataCad_rrmc_J
			End Get
		End Property

		Public ReadOnly Property UserCad_rrmc() As JoinCondition
			Get
				If _UserCad_rrmc_J Is Nothing Then
					_UserCad_rrmc_J = TearOff.UserCad_rrmc
				End If
				Return _UserCad_rrmc_J
			End Get
		End Property

		Public ReadOnly Property CodPes_rrmc() As JoinCondition
			Get
				If _CodPes_rrmc_J Is Nothing Then
					_CodPes_rrmc_J = TearOff.CodPes_rrmc
				End If
				Return _CodPes_rrmc_J
			End Get
		End Property

		Public ReadOnly Property RefExtContato_rrmc() As JoinCondition
			Get
				If _RefExtContato_rrmc_J Is Nothing Then
					_RefExtContato_rrmc_J = TearOff.RefExtContato_rrmc
				End If
				Return _RefExtContato_rrmc_J
			End Get
		End Property

		Public ReadOnly Property PayloadBody_rrmc() As JoinCondition
			Get
				If _PayloadBody_rrmc_J Is Nothing Then
					_PayloadBody_rrmc_J = TearOff.PayloadBody_rrmc
				End If
				Return _PayloadBody_rrmc_J
			End Get
		End Property

		Public ReadOnly Property PayloadResponse_rrmc() As JoinCondition
			Get
				If _PayloadResponse_rrmc_J Is Nothing Then
					_PayloadResponse_rrmc_J = TearOff.PayloadResponse_rrmc
				End If
				Return _PayloadResponse_rrmc_J
			End Get
		End Property

		Private _Num_rrmc_J As JoinCondition = Nothing
		Private _TipoOperacao_rrmc_J As JoinCondition = Nothing
		Private _DataCad_rrmc_J As JoinCondition = Nothing
		Private _UserCad_rrmc_J As JoinCondition = Nothing
		Private _CodPes_rrmc_J As JoinCondition = Nothing
		Private _RefExtContato_rrmc_J As JoinCondition = Nothing
		Private _PayloadBody_rrmc_J As JoinCondition = Nothing
		Private _PayloadResponse_rrmc_J As JoinCondition = Nothing

		''' <summary>
		''' Empties the dictionary of the JoinParameter and the local caches together, so a later
		''' property read recreates a condition instead of returning one that was removed. It is
		''' Protected, so only code deriving from JoinClause can call it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_rrmc_J = Nothing
			Me._TipoOperacao_rrmc_J = Nothing
			Me._DataCad_rrmc_J = Nothing
			Me._UserCad_rrmc_J = Nothing
			Me._CodPes_rrmc_J = Nothing
			Me._RefExtContato_rrmc_J = Nothing
			Me._PayloadBody_rrmc_J = Nothing
			Me._PayloadResponse_rrmc_J = Nothing
		End Sub

		''' <summary>
		''' These two pass straight through to the JoinParameter and manage its list of result
		''' columns from the joined table.
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
		Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim ColumnName As String

			If FromJoinClause Is Nothing Then
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			Dim where As JoinCondition
			' The built name is the dictionary key, so asking again for the same column from the
			' same alias returns the existing condition, and the Operand argument is then not
			' applied.
			If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				where = _joinparameter.JoinConditions(ColumnName)
			Else
				' The table-name argument is Nothing here, because the column may already carry an
				' alias prefix.
				where = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(where)
			End If

			Return where

		End Function

		''' <summary>
		''' The single join entry this wrapper edits; the properties, the caches and the tear-off
		''' all write into it.
		''' </summary>
		Private _joinparameter As JoinParameter
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Private _tearOff As TearOffJoinParameter
		''' <summary>
		''' The tear-off receives the JoinParameter itself, not this wrapper, since it needs only
		''' the condition dictionary.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

	End Class

	#End Region

	''' <summary>
	''' Sets the table name used by LoadAll, LoadByPrimaryKey and all three command builders; the
	''' join tear-off repeats the same name as a literal.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "RegistroRecebiveisMutuarioContato"
	End Sub

	''' <summary>
	''' Adds an empty row through the base class; the Info overload below fills a row from an Info
	''' object instead.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Selects every row and column of the table with a plain SELECT through the base LoadFromSql.
	''' </summary>
	Public Function LoadAll() As Boolean

		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource)

	End Function

	''' <summary>
	''' Builds a parameter declaration for the key, then the SELECT, and finally appends the
	''' predicate from GetWherePrimaryKey. The local where is still empty when it is first
	''' concatenated, so the text ends in "WHERE ", and the real predicate is joined on only in the
	''' LoadFromSql call.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Num_rrmc As Long) As Boolean

		Dim parms As ListDictionary = New ListDictionary()
		Dim where As String = ""

		parms.Add(Parameters.Num_rrmc, Num_rrmc)
		' The declaration text built from parms is placed before the SELECT, and parms is passed
		' again to LoadFromSql with the key value.
		Dim SQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
		SQL = SQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where

		where = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(SQL + where, parms)

	End Function

	''' <summary>
	''' Gives COM clients the column-name object, created on the first call and reused for the life
	''' of the entity.
	''' </summary>
	Public Function ColumnNamesCOM() As RegistroRecebiveisMutuarioContatoColumnNames
		If aow Is Nothing Then
			aow = New RegistroRecebiveisMutuarioContatoColumnNames()
		End If
		Return aow
	End Function

	''' <summary>
	''' Each typed accessor passes its MyFields slot and the column name to the base GetField, then
	''' converts the value through the matching Get or Set helper of the base class, here GetLong
	''' and SetLong.
	''' </summary>
	Public Overridable Property Num_rrmc As Long
		Get
			Return MyBase.GetLong(MyBase.GetField(fields.Num_rrmc, "Num_rrmc"))
		End Get
		Set(value As Long)
			MyBase.SetLong(MyBase.GetField(fields.Num_rrmc, "Num_rrmc"), value)
		End Set
	End Property

	Public Overridable Property TipoOperacao_rrmc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.TipoOperacao_rrmc, "TipoOperacao_rrmc"))
		End Get
		Set(value As String)
			MyBase.SetString(MyBase.GetField(fields.TipoOperacao_rrmc, "TipoOperacao_rrmc"), value)
		End Set
	End Property

	Public Overridable Property DataCad_rrmc As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_rrmc, "DataCad_rrmc"))
		End Get
		Set(value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_rrmc, "DataCad_rrmc"), value)
		End Set
	End Property

	Public Overridable Property UserCad_rrmc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UserCad_rrmc, "UserCad_rrmc"))
		End Get
		Set(value As String)
			MyBase.SetString(MyBase.GetField(fields.UserCad_rrmc, "UserCad_rrmc"), value)
		End Set
	End Property

	Public Overridable Property CodPes_rrmc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_rrmc, "CodPes_rrmc"))
		End Get
		Set(value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CodPes_rrmc, "CodPes_rrmc"), value)
		End Set
	End Property

	Public Overridable Property RefExtContato_rrmc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.RefExtContato_rrmc, "RefExtContato_rrmc"))
		End Get
		Set(value As String)
			MyBase.SetString(MyBase.GetField(fields.RefExtContato_rrmc, "RefExtContato_rrmc"), value)
		End Set
	End Property

	Public Overridable Property PayloadBody_rrmc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.PayloadBody_rrmc, "PayloadBody_rrmc"))
		End Get
		Set(value As String)
			MyBase.SetString(MyBase.GetField(fields.PayloadBody_rrmc, "PayloadBody_rrmc"), value)
		End Set
	End Property

	Public Overridable Property PayloadResponse_rrmc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.PayloadResponse_rrmc, "PayloadResponse_rrmc"))
		End Get
		Set(value As String)
			MyBase.SetString(MyBase.GetField(fields.PayloadResponse_rrmc, "PayloadResponse_rrmc"), value)
		End Set
	End Property

	''' <summary>
	''' String form of the column. A null column reads as an empty string, and writing an empty
	''' string sets the column to null instead of parsing it. Any other text is converted by
	''' SetLongAsString and stored through the typed Num_rrmc property.
	''' </summary>
	Public Overridable Property s_Num_rrmc As String
		Get
			If MyBase.IsColumnNull("Num_rrmc") Then
				Return String.Empty
			End If
			Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_rrmc, "Num_rrmc"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Num_rrmc")
			Else
				Num_rrmc = MyBase.SetLongAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For string columns, the same rule means an empty string is never stored as such: assigning
	''' "" through this property writes a null.
	''' </summary>
	Public Overridable Property s_TipoOperacao_rrmc As String
		Get
			If MyBase.IsColumnNull("TipoOperacao_rrmc") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoOperacao_rrmc, "TipoOperacao_rrmc"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("TipoOperacao_rrmc")
			Else
				TipoOperacao_rrmc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' A blank value nulls DataCad_rrmc; any other text is converted by SetDateTimeAsString and
	''' written through the DateTime property.
	''' </summary>
	Public Overridable Property s_DataCad_rrmc As String
		Get
			If MyBase.IsColumnNull("DataCad_rrmc") Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_rrmc, "DataCad_rrmc"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("DataCad_rrmc")
			Else
				DataCad_rrmc = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UserCad_rrmc As String
		Get
			If MyBase.IsColumnNull("UserCad_rrmc") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.UserCad_rrmc, "UserCad_rrmc"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("UserCad_rrmc")
			Else
				UserCad_rrmc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same mapping for the Integer column: "" makes CodPes_rrmc null, while "42" is converted and
	''' stored through CodPes_rrmc.
	''' </summary>
	Public Overridable Property s_CodPes_rrmc As String
		Get
			If MyBase.IsColumnNull("CodPes_rrmc") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_rrmc, "CodPes_rrmc"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CodPes_rrmc")
			Else
				CodPes_rrmc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_RefExtContato_rrmc As String
		Get
			If MyBase.IsColumnNull("RefExtContato_rrmc") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.RefExtContato_rrmc, "RefExtContato_rrmc"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("RefExtContato_rrmc")
			Else
				RefExtContato_rrmc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PayloadBody_rrmc As String
		Get
			If MyBase.IsColumnNull("PayloadBody_rrmc") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.PayloadBody_rrmc, "PayloadBody_rrmc"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("PayloadBody_rrmc")
			Else
				PayloadBody_rrmc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PayloadResponse_rrmc As String
		Get
			If MyBase.IsColumnNull("PayloadResponse_rrmc") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.PayloadResponse_rrmc, "PayloadResponse_rrmc"))
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("PayloadResponse_rrmc")
			Else
				PayloadResponse_rrmc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Created on first access, with this entity as owner, and then kept, so the cached where
	''' parameters survive between calls.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Created on first access and then kept, so the cached aggregate parameters survive between
	''' calls.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Builds a text INSERT that lists the columns from CreateParameters in bracketed form, with
	''' one "?" placeholder per parameter in the same order. The "@" is stripped from each parameter
	''' name to form the column name. The trailing comma of both lists is cut by ToString(0, Length
	''' - 1); with eight parameters the values part is "?,?,?,?,?,?,?,?". CreateParameters appends
	''' eight parameters, so neither list is empty when trimmed.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmdEvent As Command = New CommandClass()
		Dim cmdFields, cmdValues As StringBuilder

		cmdFields = New StringBuilder()
		cmdValues = New StringBuilder()

		cmdEvent.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmdEvent)

		For Each objParameter As UAUADODB.Parameter In cmdEvent.Parameters
			cmdFields.Append("[")
			cmdFields.Append(objParameter.Name.Replace("@", ""))
			cmdFields.Append("],")
			cmdValues.Append("?,")
		Next

		cmdEvent.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
											 cmdFields.ToString(0, cmdFields.Length - 1), cmdValues.ToString(0, cmdValues.Length - 1))

		Return cmdEvent
	End Function

	''' <summary>
	''' Appends the same eight parameters and lets the base GetSQLUpdate compose the statement text
	''' from them.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmdEvent As Command = New CommandClass()
		cmdEvent.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmdEvent)

		cmdEvent.CommandText = MyBase.GetSQLUpdate(cmdEvent.Parameters)

		Return cmdEvent
	End Function

	''' <summary>
	''' Needs only the key parameter. The declaration prefix is built from the command's parameters,
	''' and the DELETE uses the base primary-key predicate, so this single parameter lines up with
	''' the single column from GetPrimaryKeyFields.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim cmdEvent As Command = New CommandClass()
		cmdEvent.CommandType = CommandTypeEnum.adCmdText
		cmdEvent.Parameters.Append(Parameters.Num_rrmc)
		cmdEvent.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmdEvent)
		cmdEvent.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

		Return cmdEvent
	End Function

	''' <summary>
	''' The append order fixes both the INSERT column list and its placeholder order, and it is the
	''' collection GetSQLUpdate receives. Keep it in step with Parameters when columns change.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.Num_rrmc)
		cmd.Parameters.Append(Parameters.TipoOperacao_rrmc)
		cmd.Parameters.Append(Parameters.DataCad_rrmc)
		cmd.Parameters.Append(Parameters.UserCad_rrmc)
		cmd.Parameters.Append(Parameters.CodPes_rrmc)
		cmd.Parameters.Append(Parameters.RefExtContato_rrmc)
		cmd.Parameters.Append(Parameters.PayloadBody_rrmc)
		cmd.Parameters.Append(Parameters.PayloadResponse_rrmc)

	End Sub

	''' <summary>
	''' Num_rrmc is the only key column, which matches the single key parameter used by
	''' LoadByPrimaryKey and GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Dim columns(0) As String

		columns(0) = "Num_rrmc"
		Return columns

	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index. An Index of 0 or less stays on the first row.
	''' An Index of RowCount or more steps to the last row. With RowCount 5: Index 2 does two
	''' MoveNext calls and lands on the third row, while Index 7 does four calls and ends on the
	''' last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' With an empty set, RowCount is 0, so every Index, including 0, takes this branch. The
		' loop then runs from 0 to -2, does nothing, and leaves the cursor wherever Rewind puts
		' it.
		If Index >= Me.RowCount Then
			Rewind()
			For i As Integer = 0 To Me.RowCount - 2
				MoveNext()
			Next
			Return
		ElseIf Index <= 0 Then
			Rewind()
			Return
		End If

		Rewind()
		For i As Integer = 0 To Index - 1
			MoveNext()
		Next
	End Sub

	''' <summary>
	''' Created on first access and registered with Query at that moment. Later calls return the
	''' same proxy, so joins added through it stay attached to this entity's query.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	''' <summary>
	''' Runs only the not-null check. The Try merely rethrows, so the original exception and its
	''' stack reach the caller unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objRegistroRecebiveisMutuarioContatoInfo As RegistroRecebiveisMutuarioContatoInfo)
		Try
			ValidaDadosNotNull(objRegistroRecebiveisMutuarioContatoInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Num_rrmc As Long)
	End Sub

	''' <summary>
	''' Collects the name of every required field that is missing, each followed by a comma, and
	''' throws one ExceptionValoresInvalidos listing them all rather than stopping at the first. For
	''' example, with TipoOperacao_rrmc and PayloadBody_rrmc both Nothing, the list is
	''' "TipoOperacao_rrmc,PayloadBody_rrmc,". Num_rrmc and CodPes_rrmc are value types and are not
	''' checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objRegistroRecebiveisMutuarioContatoInfo As RegistroRecebiveisMutuarioContatoInfo)

		Dim strValores As String = ""

		Try

			' Only Nothing counts as missing here; an empty string passes this check.
			If objRegistroRecebiveisMutuarioContatoInfo.TipoOperacao_rrmc Is Nothing Then
				strValores += "TipoOperacao_rrmc" & ","
			End If

			' A date equal to the midnight value produced by this literal is treated as unset and
			' reported as missing.
			If objRegistroRecebiveisMutuarioContatoInfo.DataCad_rrmc = CDate("#12:00:00 AM#") Then
				strValores += "DataCad_rrmc" & ","
			End If

			If objRegistroRecebiveisMutuarioContatoInfo.UserCad_rrmc Is Nothing Then
				strValores += "UserCad_rrmc" & ","
			End If

			If objRegistroRecebiveisMutuarioContatoInfo.RefExtContato_rrmc Is Nothing Then
				strValores += "RefExtContato_rrmc" & ","
			End If

			If objRegistroRecebiveisMutuarioContatoInfo.PayloadBody_rrmc Is Nothing Then
				strValores += "PayloadBody_rrmc" & ","
			End If

			If objRegistroRecebiveisMutuarioContatoInfo.PayloadResponse_rrmc Is Nothing Then
				strValores += "PayloadResponse_rrmc" & ","
			End If

			If strValores <> "" Then
				Throw New ExceptionValoresInvalidos("", strValores)
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Works as an upsert on the loaded rows. When rows exist, it searches for the key and adds a
	''' row only if the search ends at EOF; otherwise the found row is overwritten. With no rows
	''' loaded, it always adds one. Validation runs first, so an invalid Info never creates or
	''' changes a row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objRegistroRecebiveisMutuarioContatoInfo As RegistroRecebiveisMutuarioContatoInfo)
		Try
			ValidaDados(objRegistroRecebiveisMutuarioContatoInfo)

			If Me.RowCount <> 0 Then
				' The view ending at EOF after this search is what the code takes to mean that no
				' loaded row has this Num_rrmc.
				MyBase.FindByPrimaryKey(objRegistroRecebiveisMutuarioContatoInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' All eight fields are copied onto whichever row is current, whether new or found.
			Me.Num_rrmc = objRegistroRecebiveisMutuarioContatoInfo.Num_rrmc
			Me.TipoOperacao_rrmc = objRegistroRecebiveisMutuarioContatoInfo.TipoOperacao_rrmc
			Me.DataCad_rrmc = objRegistroRecebiveisMutuarioContatoInfo.DataCad_rrmc
			Me.UserCad_rrmc = objRegistroRecebiveisMutuarioContatoInfo.UserCad_rrmc
			Me.CodPes_rrmc = objRegistroRecebiveisMutuarioContatoInfo.CodPes_rrmc
			Me.RefExtContato_rrmc = objRegistroRecebiveisMutuarioContatoInfo.RefExtContato_rrmc
			Me.PayloadBody_rrmc = objRegistroRecebiveisMutuarioContatoInfo.PayloadBody_rrmc
			Me.PayloadResponse_rrmc = objRegistroRecebiveisMutuarioContatoInfo.PayloadResponse_rrmc

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, then passes the Info to the base Insert; a failed validation throws before the
	''' base call.
	''' </summary>
	Public Sub Insert(ByVal objRegistroRecebiveisMutuarioContatoInfo As RegistroRecebiveisMutuarioContatoInfo)
		Try
			ValidaDados(objRegistroRecebiveisMutuarioContatoInfo)
			MyBase.Insert(objRegistroRecebiveisMutuarioContatoInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, then passes the Info to the base Alter; a failed validation throws before the
	''' base call.
	''' </summary>
	Public Sub Alter(ByVal objRegistroRecebiveisMutuarioContatoInfo As RegistroRecebiveisMutuarioContatoInfo)
		Try
			ValidaDados(objRegistroRecebiveisMutuarioContatoInfo)
			MyBase.Alter(objRegistroRecebiveisMutuarioContatoInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an Info carrying only the key, so its other fields keep their defaults, and hands it
	''' to the Info overload.
	''' </summary>
	Public Sub Delete(ByVal Num_rrmc As Long)
		Try
			ValidaDELETE(Num_rrmc)

			Dim objRegistroRecebiveisMutuarioContatoInfo As RegistroRecebiveisMutuarioContatoInfo = New RegistroRecebiveisMutuarioContatoInfo()
			objRegistroRecebiveisMutuarioContatoInfo.Num_rrmc = Num_rrmc
			Me.Delete(objRegistroRecebiveisMutuarioContatoInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class first. Then, if rows are loaded, it removes the matching row
	''' from the local view so the set no longer shows it.
	''' </summary>
	Public Sub Delete(ByVal objRegistroRecebiveisMutuarioContatoInfo As RegistroRecebiveisMutuarioContatoInfo)
		Dim objRecebiveisMutuarioContato As RegistroRecebiveisMutuarioContato
		Dim objRegistroRecebiveisMutuarioContatoInfoA As RegistroRecebiveisMutuarioContatoInfo

		objRecebiveisMutuarioContato = New RegistroRecebiveisMutuarioContato()

		Try
			Me.ValidaDELETE(objRegistroRecebiveisMutuarioContatoInfo.Num_rrmc)

			MyBase.Delete(objRegistroRecebiveisMutuarioContatoInfo)

			If Me.RowCount <> 0 Then
				' Position and filter are saved before the search because FindByPrimaryKey moves
				' the cursor; they are restored once the local row is gone.
				Me.ArmazenarPosicaoEFiltro()

				objRegistroRecebiveisMutuarioContatoInfoA = New RegistroRecebiveisMutuarioContatoInfo()
				objRegistroRecebiveisMutuarioContatoInfoA.Num_rrmc = objRegistroRecebiveisMutuarioContatoInfo.Num_rrmc
				' Only the key is copied into the search object, so the lookup does not depend on
				' the other fields passed in.
				MyBase.FindByPrimaryKey(objRegistroRecebiveisMutuarioContatoInfoA)

				If Not Me.DefaultView.EOF Then
					' When the key is found, the current row is deleted in the view and
					' AcceptChanges is applied to that same row right away.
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
	''' Copies the current row into a new Info object. If the view is at BOF or EOF, the
	''' object is returned with default values.
	''' </summary>
	Public Function GetInfoData() As RegistroRecebiveisMutuarioContatoInfo

		Dim objRegistroRecebiveisMutuarioContatoInfo As RegistroRecebiveisMutuarioContatoInfo
		objRegistroRecebiveisMutuarioContatoInfo = New RegistroRecebiveisMutuarioContatoInfo()

		' Both EOF and BOF are checked, since either one means there is no current row to copy.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objRegistroRecebiveisMutuarioContatoInfo.Num_rrmc = Me.Num_rrmc
			objRegistroRecebiveisMutuarioContatoInfo.TipoOperacao_rrmc = Me.TipoOperacao_rrmc
			objRegistroRecebiveisMutuarioContatoInfo.DataCad_rrmc = Me.DataCad_rrmc
			objRegistroRecebiveisMutuarioContatoInfo.UserCad_rrmc = Me.UserCad_rrmc
			objRegistroRecebiveisMutuarioContatoInfo.CodPes_rrmc = Me.CodPes_rrmc
			objRegistroRecebiveisMutuarioContatoInfo.RefExtContato_rrmc = Me.RefExtContato_rrmc
			objRegistroRecebiveisMutuarioContatoInfo.PayloadBody_rrmc = Me.PayloadBody_rrmc
			objRegistroRecebiveisMutuarioContatoInfo.PayloadResponse_rrmc = Me.PayloadResponse_rrmc

		End If
		Return objRegistroRecebiveisMutuarioContatoInfo
	End Function

	''' <summary>
	''' Factory for the ADO parameters, one per column, with names prefixed by "@"; the INSERT and
	''' join code strip that prefix to get column names. Each read calls CriaADODBAParameter again
	''' rather than returning a stored object.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters

		Public Shared ReadOnly Property Num_rrmc As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_rrmc", SqlDbType.BigInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoOperacao_rrmc As UAUADODB.Parameter
			Get
				' The third argument is the length given to the factory: 1 here, 8 for
				' UserCad_rrmc and 36 for RefExtContato_rrmc. The numeric and date columns pass 0.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoOperacao_rrmc", SqlDbType.VarChar, 1)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_rrmc As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_rrmc", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UserCad_rrmc As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UserCad_rrmc", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property CodPes_rrmc As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodPes_rrmc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property RefExtContato_rrmc As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@RefExtContato_rrmc", SqlDbType.VarChar, 36)
			End Get
		End Property

		Public Shared ReadOnly Property PayloadBody_rrmc As UAUADODB.Parameter
			Get
				' Both payload columns are Text, with size 2147483647, which is Int32.MaxValue.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PayloadBody_rrmc", SqlDbType.Text, 2147483647)
			End Get
		End Property

		Public Shared ReadOnly Property PayloadResponse_rrmc As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PayloadResponse_rrmc", SqlDbType.Text, 2147483647)
			End Get
		End Property

	End Class

	''' <summary>
	''' COM class that exposes the same column names as read-only properties for COM callers, since
	''' ColumnNames is marked not COM-visible.
	''' </summary>
	<ComClass()>
	Public Class RegistroRecebiveisMutuarioContatoColumnNames

		Public ReadOnly Property Num_rrmc() As String
			Get
				Return "Num_rrmc"
			End Get
		End Property

		Public ReadOnly Property TipoOperacao_rrmc() As String
			Get
				Return "TipoOperacao_rrmc"
			End Get
		End Property

		Public ReadOnly Property DataCad_rrmc() As String
			Get
				Return "DataCad_rrmc"
			End Get
		End Property

		Public ReadOnly Property UserCad_rrmc() As String
			Get
				Return "UserCad_rrmc"
			End Get
		End Property

		Public ReadOnly Property CodPes_rrmc() As String
			Get
				Return "CodPes_rrmc"
			End Get
		End Property

		Public ReadOnly Property RefExtContato_rrmc() As String
			Get
				Return "RefExtContato_rrmc"
			End Get
		End Property

		Public ReadOnly Property PayloadBody_rrmc() As String
			Get
				Return "PayloadBody_rrmc"
			End Get
		End Property

		Public ReadOnly Property PayloadResponse_rrmc() As String
			Get
				Return "PayloadResponse_rrmc"
			End Get
		End Property

	End Class

	''' <summary>
	''' Constants used by the where and aggregate tear-offs. JoinClause spells the same names as
	''' literals, so a rename must change both.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames

		Public Const Num_rrmc As String = "Num_rrmc"
		Public Const TipoOperacao_rrmc As String = "TipoOperacao_rrmc"
		Public Const DataCad_rrmc As String = "DataCad_rrmc"
		Public Const UserCad_rrmc As String = "UserCad_rrmc"
		Public Const CodPes_rrmc As String = "CodPes_rrmc"
		Public Const RefExtContato_rrmc As String = "RefExtContato_rrmc"
		Public Const PayloadBody_rrmc As String = "PayloadBody_rrmc"
		Public Const PayloadResponse_rrmc As String = "PayloadResponse_rrmc"

	End Class

	''' <summary>
	''' Holds one Field reference per column; every typed property of the entity reads its slot here
	''' and hands it to the base GetField with the column name.
	''' </summary>
	Private Class MyFields

		Private _Num_rrmc As UAUADODB.Field
		Private _TipoOperacao_rrmc As UAUADODB.Field
		Private _DataCad_rrmc As UAUADODB.Field
		Private _UserCad_rrmc As UAUADODB.Field
		Private _CodPes_rrmc As UAUADODB.Field
		Private _RefExtContato_rrmc As UAUADODB.Field
		Private _PayloadBody_rrmc As UAUADODB.Field
		Private _PayloadResponse_rrmc As UAUADODB.Field

		Public Property Num_rrmc As UAUADODB.Field
			Get
				Return _Num_rrmc
			End Get
			Set(value As UAUADODB.Field)
				_Num_rrmc = value
			End Set
		End Property

		Public Property TipoOperacao_rrmc As UAUADODB.Field
			Get
				Return _TipoOperacao_rrmc
			End Get
			Set(value As UAUADODB.Field)
				_TipoOperacao_rrmc = value
			End Set
		End Property

		Public Property DataCad_rrmc As UAUADODB.Field
			Get
				Return _DataCad_rrmc
			End Get
			Set(value As UAUADODB.Field)
				_DataCad_rrmc = value
			End Set
		End Property

		Public Property UserCad_rrmc As UAUADODB.Field
			Get
				Return _UserCad_rrmc
			End Get
			Set(value As UAUADODB.Field)
				_UserCad_rrmc = value
			End Set
		End Property

		Public Property CodPes_rrmc As UAUADODB.Field
			Get
				Return _CodPes_rrmc
			End Get
			Set(value As UAUADODB.Field)
				_CodPes_rrmc = value
			End Set
		End Property

		Public Property RefExtContato_rrmc As UAUADODB.Field
			Get
				Return _RefExtContato_rrmc
			End Get
			Set(value As UAUADODB.Field)
				_RefExtContato_rrmc = value
			End Set
		End Property

		Public Property PayloadBody_rrmc As UAUADODB.Field
			Get
				Return _PayloadBody_rrmc
			End Get
			Set(value As UAUADODB.Field)
				_PayloadBody_rrmc = value
			End Set
		End Property

		Public Property PayloadResponse_rrmc As UAUADODB.Field
			Get
				Return _PayloadResponse_rrmc
			End Get
			Set(value As UAUADODB.Field)
				_PayloadResponse_rrmc = value
			End Set
		End Property

	End Class

	''' <summary>
	''' Join list of this entity, which hands out typed JoinClause wrappers by alias.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Shadows the base indexer so that callers get a JoinClause. A new wrapper is built on
		''' every read, and an unknown alias yields Nothing rather than an error, so callers must
		''' check the result before using it.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

End Class
