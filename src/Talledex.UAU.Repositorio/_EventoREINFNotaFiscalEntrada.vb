' Maps the EventoREINFNotaFiscalEntrada table onto an ADO recordset-based entity. The table has
' eighteen columns, and Num_evtrnf is both the primary key and the identity. Typed and string
' properties read and write the current row through per-column field slots, while the Parameters
' factory supplies the "@"-prefixed ADO parameters that CreateParameters appends in a fixed order
' for the insert and update commands. Where, Aggregate and Joins lazily build helper objects that
' register conditions, aggregates and join conditions with the base class's Query, caching one
' object per column until a reset. The info-based AddNew, Insert, Alter, Delete and GetInfoData
' move values between an EventoREINFNotaFiscalEntradaInfo and the recordset or the database, and
' each writing method calls a validation routine first. Column-name strings must agree across
' ColumnNames, the COM name list, the parameter names and the key functions, because several
' methods recover one from another.
Imports System.Text
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

''' <summary>
''' Base for the concrete EventoREINFNotaFiscalEntrada entity. Every statement targets the table
''' named in QuerySource. Each instance owns at most one where clause, one aggregate clause and one
''' join list, each created on first use.
''' </summary>
Public MustInherit Class _EventoREINFNotaFiscalEntrada
	Inherits SqlClientEntity

	''' <summary>
	''' One MyFields instance per entity holds a Field slot for each of the eighteen columns. The
	''' getter and setter of a typed property hand the same slot to GetField, and the s_ properties
	''' reach it directly or through the typed ones, so all access paths for a column share one
	''' slot.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Stays Nothing until Where is first read. From then on the same WhereClause, with whatever
	''' parameters it has cached, lives as long as the entity, because nothing in this class sets
	''' the field back to Nothing; WhereClauseReset is how its conditions are cleared.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Same lifecycle as _whereClause. It is created by the Aggregate property on first read and
	''' kept for the life of the entity, and AggregateClauseReset is the means of clearing what it
	''' has registered.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing

	''' <summary>
	''' Only the table name is set here. The where clause, aggregate clause and join list begin as
	''' Nothing and come into being on the first read of their properties, so a fresh entity carries
	''' no query state beyond its empty field slots.
	''' </summary>
	Public Sub New()
		' QuerySource is used unbracketed in LoadAll and inside brackets in the other statements.
		Me.QuerySource = "EventoREINFNotaFiscalEntrada"
	End Sub

	''' <summary>
	''' Overloads Overrides keeps the parameterless AddNew callable next to the info overload below.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		' The info overload of AddNew calls MyBase.AddNew directly rather than this method, so a
		' change made here does not reach rows added from an info.
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row and column with no parameters.
	''' </summary>
	Public Function LoadAll() As Boolean
		' Nothing is passed as the parameter list because the statement has no placeholders to
		' bind.
		Dim parametros As ListDictionary = Nothing
		' The Boolean from LoadFromSql is returned unchanged. This method adds no filtering, so
		' every row of the table is requested.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Overridable, so a derived entity can replace the key lookup. The key travels as a bound
	''' parameter in the dictionary rather than as literal text, and the condition text itself comes
	''' from GetWherePrimaryKey.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_evtrnf As Integer) As Boolean
		' A new ListDictionary on each call keeps parameters from an earlier load out of this one.
		Dim parametros As ListDictionary = New ListDictionary()
		Dim sqlWhere As String = ""

		' The dictionary key is a freshly created ADO parameter from the factory, and the value is
		' the Integer to bind. Because Parameters.Num_evtrnf builds a new object on each read,
		' this entry does not share a parameter object with the insert, update or delete commands.
		parametros.Add(Parameters.Num_evtrnf, Num_evtrnf)

		' Text built from the parameter list comes first, ahead of the SELECT. The delete command
		' uses the same prefix.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' sqlWhere is still empty at this point, so the text ends in "WHERE ". The key condition
		' from GetWherePrimaryKey is added only when sql and sqlWhere are joined in the
		' LoadFromSql call. Moving the assignment below above this line would put the condition
		' into the text twice.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
		sqlWhere = MyBase.GetWherePrimaryKey()

		' Example: once sqlWhere holds the key condition, the text sent is the declaration prefix,
		' then "SELECT * FROM [EventoREINFNotaFiscalEntrada] WHERE ", then that condition, with
		' parametros supplying the value.
		Return MyBase.LoadFromSql(sql & sqlWhere, parametros, CommandTypeEnum.adCmdText)
	End Function

#Region "Where Clause"
	''' <summary>
	''' Collects equality conditions on this table's columns for the entity's query. The first read
	''' of a column property builds the condition through the tear-off and caches it, so later reads
	''' return that same object. The class is hidden from COM, and
	''' EventoREINFNotaFiscalEntradaColumnNames is the only class in this file marked ComClass.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class WhereClause

		''' <summary>
		''' The entity is kept as BusinessEntity. Every property and WhereClauseReset reach Query
		''' and QuerySource through this reference, and Where passes the owning entity in.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Reading through the tear-off bypasses the cache. Each read of one of its properties
		''' registers another condition, while the same-named properties on this clause register at
		''' most one per column until a reset.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' Created once per clause. The tear-off holds no state besides the clause, so one
				' instance serves every read.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Builds and registers a new WhereParameter on every property read, using the column name,
		''' the column's factory parameter and the Equal operand. It keeps no record of what it
		''' built, so reading EmpresaNF_evtrnf twice here adds two conditions to the query.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			''' <summary>
			''' The clause is stored only so the properties can reach its private _entity, which a
			''' nested class is allowed to read.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property EmpresaNF_evtrnf() As WhereParameter

				Get
					' Equal is the operand set at creation. The tear-off takes no argument that
					' could choose another one.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaNF_evtrnf, Parameters.EmpresaNF_evtrnf, WhereParameter.Operand.Equal)
					' The entity's QuerySource is passed with the condition, so the condition is
					' registered under this table's name.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNF_evtrnf() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumNF_evtrnf, Parameters.NumNF_evtrnf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumEvento_evtrnf() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEvento_evtrnf, Parameters.NumEvento_evtrnf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPagamento_evtrnf() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPagamento_evtrnf, Parameters.DataPagamento_evtrnf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The key column can be filtered like any other column. This condition is separate
			''' from the one GetWherePrimaryKey supplies to LoadByPrimaryKey and to the delete
			''' command.
			''' </summary>
			Public ReadOnly Property Num_evtrnf() As WhereParameter

				Get
					' Uses the Int parameter @Num_evtrnf from the same factory property as the key
					' lookup and the delete command, though each read creates a separate object.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_evtrnf, Parameters.Num_evtrnf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotalBruto_evtrnf() As WhereParameter

				Get
					' Amount columns carry the adDouble parameter from the factory, so filters on
					' them bind with the same type that inserts and updates use.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValTotalBruto_evtrnf, Parameters.ValTotalBruto_evtrnf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseCalculoINSS_evtrnf() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValBaseCalculoINSS_evtrnf, Parameters.ValBaseCalculoINSS_evtrnf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValINSS_evtrnf() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValINSS_evtrnf, Parameters.ValINSS_evtrnf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseCalculoIR_evtrnf() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValBaseCalculoIR_evtrnf, Parameters.ValBaseCalculoIR_evtrnf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIR_evtrnf() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValIR_evtrnf, Parameters.ValIR_evtrnf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseCalculoPIS_evtrnf() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValBaseCalculoPIS_evtrnf, Parameters.ValBaseCalculoPIS_evtrnf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValPIS_evtrnf() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValPIS_evtrnf, Parameters.ValPIS_evtrnf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseCalculoCOFINS_evtrnf() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValBaseCalculoCOFINS_evtrnf, Parameters.ValBaseCalculoCOFINS_evtrnf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCOFINS_evtrnf() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValCOFINS_evtrnf, Parameters.ValCOFINS_evtrnf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseCalculoCSLL_evtrnf() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValBaseCalculoCSLL_evtrnf, Parameters.ValBaseCalculoCSLL_evtrnf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCSLL_evtrnf() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValCSLL_evtrnf, Parameters.ValCSLL_evtrnf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseCalculoAgreg_evtrnf() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValBaseCalculoAgreg_evtrnf, Parameters.ValBaseCalculoAgreg_evtrnf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValAgreg_evtrnf() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValAgreg_evtrnf, Parameters.ValAgreg_evtrnf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back reference set once in the constructor and read by every property of the
			''' tear-off.
			''' </summary>
			Private _clause As WhereClause
		End Class


		''' <summary>
		''' The first read stores the tear-off's parameter, so later reads return the same object
		''' and add it to the query only once. This lasts until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property EmpresaNF_evtrnf() As WhereParameter
			Get
				' Nothing is the only mark for a condition not yet built. After WhereClauseReset
				' sets the field back to Nothing, the next read goes through the tear-off again
				' and registers a fresh condition.
				If _EmpresaNF_evtrnf_W Is Nothing Then
					_EmpresaNF_evtrnf_W = TearOff.EmpresaNF_evtrnf
				End If
				Return _EmpresaNF_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property NumNF_evtrnf() As WhereParameter
			Get
				If _NumNF_evtrnf_W Is Nothing Then
					_NumNF_evtrnf_W = TearOff.NumNF_evtrnf
				End If
				Return _NumNF_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property NumEvento_evtrnf() As WhereParameter
			Get
				If _NumEvento_evtrnf_W Is Nothing Then
					_NumEvento_evtrnf_W = TearOff.NumEvento_evtrnf
				End If
				Return _NumEvento_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property DataPagamento_evtrnf() As WhereParameter
			Get
				If _DataPagamento_evtrnf_W Is Nothing Then
					_DataPagamento_evtrnf_W = TearOff.DataPagamento_evtrnf
				End If
				Return _DataPagamento_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property Num_evtrnf() As WhereParameter
			Get
				' Because the key condition is cached here, a second read of Where.Num_evtrnf
				' returns the first condition rather than adding a second equality on the key.
				If _Num_evtrnf_W Is Nothing Then
					_Num_evtrnf_W = TearOff.Num_evtrnf
				End If
				Return _Num_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property ValTotalBruto_evtrnf() As WhereParameter
			Get
				If _ValTotalBruto_evtrnf_W Is Nothing Then
					_ValTotalBruto_evtrnf_W = TearOff.ValTotalBruto_evtrnf
				End If
				Return _ValTotalBruto_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoINSS_evtrnf() As WhereParameter
			Get
				If _ValBaseCalculoINSS_evtrnf_W Is Nothing Then
					_ValBaseCalculoINSS_evtrnf_W = TearOff.ValBaseCalculoINSS_evtrnf
				End If
				Return _ValBaseCalculoINSS_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property ValINSS_evtrnf() As WhereParameter
			Get
				If _ValINSS_evtrnf_W Is Nothing Then
					_ValINSS_evtrnf_W = TearOff.ValINSS_evtrnf
				End If
				Return _ValINSS_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoIR_evtrnf() As WhereParameter
			Get
				If _ValBaseCalculoIR_evtrnf_W Is Nothing Then
					_ValBaseCalculoIR_evtrnf_W = TearOff.ValBaseCalculoIR_evtrnf
				End If
				Return _ValBaseCalculoIR_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property ValIR_evtrnf() As WhereParameter
			Get
				If _ValIR_evtrnf_W Is Nothing Then
					_ValIR_evtrnf_W = TearOff.ValIR_evtrnf
				End If
				Return _ValIR_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoPIS_evtrnf() As WhereParameter
			Get
				If _ValBaseCalculoPIS_evtrnf_W Is Nothing Then
					_ValBaseCalculoPIS_evtrnf_W = TearOff.ValBaseCalculoPIS_evtrnf
				End If
				Return _ValBaseCalculoPIS_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property ValPIS_evtrnf() As WhereParameter
			Get
				If _ValPIS_evtrnf_W Is Nothing Then
					_ValPIS_evtrnf_W = TearOff.ValPIS_evtrnf
				End If
				Return _ValPIS_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoCOFINS_evtrnf() As WhereParameter
			Get
				If _ValBaseCalculoCOFINS_evtrnf_W Is Nothing Then
					_ValBaseCalculoCOFINS_evtrnf_W = TearOff.ValBaseCalculoCOFINS_evtrnf
				End If
				Return _ValBaseCalculoCOFINS_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property ValCOFINS_evtrnf() As WhereParameter
			Get
				If _ValCOFINS_evtrnf_W Is Nothing Then
					_ValCOFINS_evtrnf_W = TearOff.ValCOFINS_evtrnf
				End If
				Return _ValCOFINS_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoCSLL_evtrnf() As WhereParameter
			Get
				If _ValBaseCalculoCSLL_evtrnf_W Is Nothing Then
					_ValBaseCalculoCSLL_evtrnf_W = TearOff.ValBaseCalculoCSLL_evtrnf
				End If
				Return _ValBaseCalculoCSLL_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property ValCSLL_evtrnf() As WhereParameter
			Get
				If _ValCSLL_evtrnf_W Is Nothing Then
					_ValCSLL_evtrnf_W = TearOff.ValCSLL_evtrnf
				End If
				Return _ValCSLL_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoAgreg_evtrnf() As WhereParameter
			Get
				If _ValBaseCalculoAgreg_evtrnf_W Is Nothing Then
					_ValBaseCalculoAgreg_evtrnf_W = TearOff.ValBaseCalculoAgreg_evtrnf
				End If
				Return _ValBaseCalculoAgreg_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property ValAgreg_evtrnf() As WhereParameter
			Get
				If _ValAgreg_evtrnf_W Is Nothing Then
					_ValAgreg_evtrnf_W = TearOff.ValAgreg_evtrnf
				End If
				Return _ValAgreg_evtrnf_W
			End Get
		End Property

		''' <summary>
		''' Clears the cached parameters and the query's where list together. Clearing only the
		''' cache would leave old conditions in the query that no property can reach. Clearing only
		''' the query would leave cached objects that are no longer part of it, so the next read
		''' would not add them again.
		''' </summary>
		Public Sub WhereClauseReset()
			' When a column is added to the table, its cache field must be cleared here too, next
			' to its declaration below and its property above.
			_EmpresaNF_evtrnf_W = Nothing
			_NumNF_evtrnf_W = Nothing
			_NumEvento_evtrnf_W = Nothing
			_DataPagamento_evtrnf_W = Nothing
			_Num_evtrnf_W = Nothing
			_ValTotalBruto_evtrnf_W = Nothing
			_ValBaseCalculoINSS_evtrnf_W = Nothing
			_ValINSS_evtrnf_W = Nothing
			_ValBaseCalculoIR_evtrnf_W = Nothing
			_ValIR_evtrnf_W = Nothing
			_ValBaseCalculoPIS_evtrnf_W = Nothing
			_ValPIS_evtrnf_W = Nothing
			_ValBaseCalculoCOFINS_evtrnf_W = Nothing
			_ValCOFINS_evtrnf_W = Nothing
			_ValBaseCalculoCSLL_evtrnf_W = Nothing
			_ValCSLL_evtrnf_W = Nothing
			_ValBaseCalculoAgreg_evtrnf_W = Nothing
			_ValAgreg_evtrnf_W = Nothing
			' The flush covers the query's whole where list, so conditions added straight through
			' TearOff are removed as well, even though this clause never cached them.
			Me._entity.Query.FlushWhereParameters()
		End Sub

		''' <summary>
		''' One slot per column. Each is Nothing until the matching property is first read, and
		''' again after WhereClauseReset.
		''' </summary>
		Private _EmpresaNF_evtrnf_W As WhereParameter = Nothing
		Private _NumNF_evtrnf_W As WhereParameter = Nothing
		Private _NumEvento_evtrnf_W As WhereParameter = Nothing
		Private _DataPagamento_evtrnf_W As WhereParameter = Nothing
		Private _Num_evtrnf_W As WhereParameter = Nothing
		Private _ValTotalBruto_evtrnf_W As WhereParameter = Nothing
		Private _ValBaseCalculoINSS_evtrnf_W As WhereParameter = Nothing
		Private _ValINSS_evtrnf_W As WhereParameter = Nothing
		Private _ValBaseCalculoIR_evtrnf_W As WhereParameter = Nothing
		Private _ValIR_evtrnf_W As WhereParameter = Nothing
		Private _ValBaseCalculoPIS_evtrnf_W As WhereParameter = Nothing
		Private _ValPIS_evtrnf_W As WhereParameter = Nothing
		Private _ValBaseCalculoCOFINS_evtrnf_W As WhereParameter = Nothing
		Private _ValCOFINS_evtrnf_W As WhereParameter = Nothing
		Private _ValBaseCalculoCSLL_evtrnf_W As WhereParameter = Nothing
		Private _ValCSLL_evtrnf_W As WhereParameter = Nothing
		Private _ValBaseCalculoAgreg_evtrnf_W As WhereParameter = Nothing
		Private _ValAgreg_evtrnf_W As WhereParameter = Nothing

		''' <summary>
		''' Shared by all properties and by WhereClauseReset to reach the entity's Query.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Created on the first read of TearOff and kept for the life of the clause.
		''' </summary>
		Private _tearOff As TearOffWhereParameter

	End Class

	''' <summary>
	''' One WhereClause per entity, created on first use, so cached conditions persist between reads
	''' of Where.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			' Me is passed in, so the clause and every condition it caches stay tied to this
			' entity's Query.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Works like WhereClause, but for aggregates. Each column property builds an
	''' AggregateParameter from the column name and the column's factory parameter and hands it to
	''' AddAggregateParameter. The clause caches one per column until AggregateClauseReset.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class AggregateClause

		''' <summary>
		''' Keeps the entity so the tear-off and the reset can reach its Query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Reading properties through TearOff skips the cache, so each read adds another aggregate
		''' for that column.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Holds no state apart from the clause reference. Each property read creates a new
		''' AggregateParameter and registers it.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property EmpresaNF_evtrnf() As AggregateParameter

				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaNF_evtrnf, Parameters.EmpresaNF_evtrnf)
					' Unlike the where path, no QuerySource is passed, so the aggregate is added
					' by its parameter alone.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNF_evtrnf() As AggregateParameter

				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumNF_evtrnf, Parameters.NumNF_evtrnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumEvento_evtrnf() As AggregateParameter

				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEvento_evtrnf, Parameters.NumEvento_evtrnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPagamento_evtrnf() As AggregateParameter

				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPagamento_evtrnf, Parameters.DataPagamento_evtrnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_evtrnf() As AggregateParameter

				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_evtrnf, Parameters.Num_evtrnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotalBruto_evtrnf() As AggregateParameter

				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValTotalBruto_evtrnf, Parameters.ValTotalBruto_evtrnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseCalculoINSS_evtrnf() As AggregateParameter

				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValBaseCalculoINSS_evtrnf, Parameters.ValBaseCalculoINSS_evtrnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValINSS_evtrnf() As AggregateParameter

				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValINSS_evtrnf, Parameters.ValINSS_evtrnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseCalculoIR_evtrnf() As AggregateParameter

				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValBaseCalculoIR_evtrnf, Parameters.ValBaseCalculoIR_evtrnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIR_evtrnf() As AggregateParameter

				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValIR_evtrnf, Parameters.ValIR_evtrnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseCalculoPIS_evtrnf() As AggregateParameter

				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValBaseCalculoPIS_evtrnf, Parameters.ValBaseCalculoPIS_evtrnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValPIS_evtrnf() As AggregateParameter

				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValPIS_evtrnf, Parameters.ValPIS_evtrnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseCalculoCOFINS_evtrnf() As AggregateParameter

				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValBaseCalculoCOFINS_evtrnf, Parameters.ValBaseCalculoCOFINS_evtrnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCOFINS_evtrnf() As AggregateParameter

				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValCOFINS_evtrnf, Parameters.ValCOFINS_evtrnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseCalculoCSLL_evtrnf() As AggregateParameter

				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValBaseCalculoCSLL_evtrnf, Parameters.ValBaseCalculoCSLL_evtrnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCSLL_evtrnf() As AggregateParameter

				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValCSLL_evtrnf, Parameters.ValCSLL_evtrnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseCalculoAgreg_evtrnf() As AggregateParameter

				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValBaseCalculoAgreg_evtrnf, Parameters.ValBaseCalculoAgreg_evtrnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValAgreg_evtrnf() As AggregateParameter

				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValAgreg_evtrnf, Parameters.ValAgreg_evtrnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back reference set in the constructor and used by every property to reach the
			''' entity.
			''' </summary>
			Private _clause As AggregateClause
		End Class


		''' <summary>
		''' Cached so repeated reads return and register one aggregate per column until
		''' AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property EmpresaNF_evtrnf() As AggregateParameter
			Get
				' Nothing marks a column that is not yet aggregated. Once the field is set,
				' further reads return the stored object and add nothing to the query until
				' AggregateClauseReset clears it.
				If _EmpresaNF_evtrnf_W Is Nothing Then
					_EmpresaNF_evtrnf_W = TearOff.EmpresaNF_evtrnf
				End If
				Return _EmpresaNF_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property NumNF_evtrnf() As AggregateParameter
			Get
				If _NumNF_evtrnf_W Is Nothing Then
					_NumNF_evtrnf_W = TearOff.NumNF_evtrnf
				End If
				Return _NumNF_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property NumEvento_evtrnf() As AggregateParameter
			Get
				If _NumEvento_evtrnf_W Is Nothing Then
					_NumEvento_evtrnf_W = TearOff.NumEvento_evtrnf
				End If
				Return _NumEvento_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property DataPagamento_evtrnf() As AggregateParameter
			Get
				If _DataPagamento_evtrnf_W Is Nothing Then
					_DataPagamento_evtrnf_W = TearOff.DataPagamento_evtrnf
				End If
				Return _DataPagamento_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property Num_evtrnf() As AggregateParameter
			Get
				If _Num_evtrnf_W Is Nothing Then
					_Num_evtrnf_W = TearOff.Num_evtrnf
				End If
				Return _Num_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property ValTotalBruto_evtrnf() As AggregateParameter
			Get
				If _ValTotalBruto_evtrnf_W Is Nothing Then
					_ValTotalBruto_evtrnf_W = TearOff.ValTotalBruto_evtrnf
				End If
				Return _ValTotalBruto_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoINSS_evtrnf() As AggregateParameter
			Get
				If _ValBaseCalculoINSS_evtrnf_W Is Nothing Then
					_ValBaseCalculoINSS_evtrnf_W = TearOff.ValBaseCalculoINSS_evtrnf
				End If
				Return _ValBaseCalculoINSS_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property ValINSS_evtrnf() As AggregateParameter
			Get
				If _ValINSS_evtrnf_W Is Nothing Then
					_ValINSS_evtrnf_W = TearOff.ValINSS_evtrnf
				End If
				Return _ValINSS_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoIR_evtrnf() As AggregateParameter
			Get
				If _ValBaseCalculoIR_evtrnf_W Is Nothing Then
					_ValBaseCalculoIR_evtrnf_W = TearOff.ValBaseCalculoIR_evtrnf
				End If
				Return _ValBaseCalculoIR_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property ValIR_evtrnf() As AggregateParameter
			Get
				If _ValIR_evtrnf_W Is Nothing Then
					_ValIR_evtrnf_W = TearOff.ValIR_evtrnf
				End If
				Return _ValIR_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoPIS_evtrnf() As AggregateParameter
			Get
				If _ValBaseCalculoPIS_evtrnf_W Is Nothing Then
					_ValBaseCalculoPIS_evtrnf_W = TearOff.ValBaseCalculoPIS_evtrnf
				End If
				Return _ValBaseCalculoPIS_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property ValPIS_evtrnf() As AggregateParameter
			Get
				If _ValPIS_evtrnf_W Is Nothing Then
					_ValPIS_evtrnf_W = TearOff.ValPIS_evtrnf
				End If
				Return _ValPIS_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoCOFINS_evtrnf() As AggregateParameter
			Get
				If _ValBaseCalculoCOFINS_evtrnf_W Is Nothing Then
					_ValBaseCalculoCOFINS_evtrnf_W = TearOff.ValBaseCalculoCOFINS_evtrnf
				End If
				Return _ValBaseCalculoCOFINS_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property ValCOFINS_evtrnf() As AggregateParameter
			Get
				If _ValCOFINS_evtrnf_W Is Nothing Then
					_ValCOFINS_evtrnf_W = TearOff.ValCOFINS_evtrnf
				End If
				Return _ValCOFINS_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoCSLL_evtrnf() As AggregateParameter
			Get
				If _ValBaseCalculoCSLL_evtrnf_W Is Nothing Then
					_ValBaseCalculoCSLL_evtrnf_W = TearOff.ValBaseCalculoCSLL_evtrnf
				End If
				Return _ValBaseCalculoCSLL_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property ValCSLL_evtrnf() As AggregateParameter
			Get
				If _ValCSLL_evtrnf_W Is Nothing Then
					_ValCSLL_evtrnf_W = TearOff.ValCSLL_evtrnf
				End If
				Return _ValCSLL_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoAgreg_evtrnf() As AggregateParameter
			Get
				If _ValBaseCalculoAgreg_evtrnf_W Is Nothing Then
					_ValBaseCalculoAgreg_evtrnf_W = TearOff.ValBaseCalculoAgreg_evtrnf
				End If
				Return _ValBaseCalculoAgreg_evtrnf_W
			End Get
		End Property

		Public ReadOnly Property ValAgreg_evtrnf() As AggregateParameter
			Get
				If _ValAgreg_evtrnf_W Is Nothing Then
					_ValAgreg_evtrnf_W = TearOff.ValAgreg_evtrnf
				End If
				Return _ValAgreg_evtrnf_W
			End Get
		End Property

		''' <summary>
		''' Clears the cached aggregates and the query's aggregate list together, so the cache and
		''' the query stay in step.
		''' </summary>
		Public Sub AggregateClauseReset()
			' A new column needs its cache field cleared here, as well as declared below and
			' exposed as a property. Otherwise the reset would leave that column's aggregate
			' cached.
			_EmpresaNF_evtrnf_W = Nothing
			_NumNF_evtrnf_W = Nothing
			_NumEvento_evtrnf_W = Nothing
			_DataPagamento_evtrnf_W = Nothing
			_Num_evtrnf_W = Nothing
			_ValTotalBruto_evtrnf_W = Nothing
			_ValBaseCalculoINSS_evtrnf_W = Nothing
			_ValINSS_evtrnf_W = Nothing
			_ValBaseCalculoIR_evtrnf_W = Nothing
			_ValIR_evtrnf_W = Nothing
			_ValBaseCalculoPIS_evtrnf_W = Nothing
			_ValPIS_evtrnf_W = Nothing
			_ValBaseCalculoCOFINS_evtrnf_W = Nothing
			_ValCOFINS_evtrnf_W = Nothing
			_ValBaseCalculoCSLL_evtrnf_W = Nothing
			_ValCSLL_evtrnf_W = Nothing
			_ValBaseCalculoAgreg_evtrnf_W = Nothing
			_ValAgreg_evtrnf_W = Nothing
			' FlushAggregateParameters empties the query's aggregate list, including aggregates
			' added straight through TearOff that this clause never cached.
			Me._entity.Query.FlushAggregateParameters()
		End Sub

		''' <summary>
		''' One aggregate slot per column. Each is Nothing until its property is first read, and
		''' again after a reset.
		''' </summary>
		Private _EmpresaNF_evtrnf_W As AggregateParameter = Nothing
		Private _NumNF_evtrnf_W As AggregateParameter = Nothing
		Private _NumEvento_evtrnf_W As AggregateParameter = Nothing
		Private _DataPagamento_evtrnf_W As AggregateParameter = Nothing
		Private _Num_evtrnf_W As AggregateParameter = Nothing
		Private _ValTotalBruto_evtrnf_W As AggregateParameter = Nothing
		Private _ValBaseCalculoINSS_evtrnf_W As AggregateParameter = Nothing
		Private _ValINSS_evtrnf_W As AggregateParameter = Nothing
		Private _ValBaseCalculoIR_evtrnf_W As AggregateParameter = Nothing
		Private _ValIR_evtrnf_W As AggregateParameter = Nothing
		Private _ValBaseCalculoPIS_evtrnf_W As AggregateParameter = Nothing
		Private _ValPIS_evtrnf_W As AggregateParameter = Nothing
		Private _ValBaseCalculoCOFINS_evtrnf_W As AggregateParameter = Nothing
		Private _ValCOFINS_evtrnf_W As AggregateParameter = Nothing
		Private _ValBaseCalculoCSLL_evtrnf_W As AggregateParameter = Nothing
		Private _ValCSLL_evtrnf_W As AggregateParameter = Nothing
		Private _ValBaseCalculoAgreg_evtrnf_W As AggregateParameter = Nothing
		Private _ValAgreg_evtrnf_W As AggregateParameter = Nothing

		''' <summary>
		''' Reached by the tear-off through the clause and by AggregateClauseReset.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' One AggregateClause per entity, created on first use.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			' Me is passed so aggregates registered through the clause go to this entity's Query.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

#End Region

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		' A new command is created on each call, so parameters and text from an earlier insert are
		' not carried into this one.
		Dim cmd As Command = New CommandClass()
		' The column list and the placeholder list are built side by side in the same loop, so
		' their entries stay paired one to one.
		Dim sqlInsert As StringBuilder = New StringBuilder
		Dim values As StringBuilder = New StringBuilder

		' A text command runs the statement as written, and each "?" is bound by position from
		' cmd.Parameters.
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Fills the collection that the loop walks and that the Direction lookup below reads by
		' name.
		CreateParameters(cmd)

		' Each kept parameter adds "[name]," and "?,". The trailing comma is cut off by
		' ToString(0, Length - 1) when the text is formatted, turning "[A],[B]," into "[A],[B]".
		' CreateParameters always supplies 17 data columns, so both lists are never empty when
		' they are trimmed.
		For Each p As UAUADODB.Parameter In cmd.Parameters
			' The identity column is left out of the column and value lists because the server
			' generates it. Its parameter stays in the collection only to carry the generated
			' value back. The test compares against Parameters.Num_evtrnf.Name, so that parameter
			' and GetIdentityField must keep naming the same column.
			If p.Name <> Parameters.Num_evtrnf.Name Then
				' Brackets let the name pass as a T-SQL identifier even where it would clash with
				' a reserved word.
				sqlInsert.Append("[")
				' The column name is taken from the parameter name with "@" removed, so
				' "@ValINSS_evtrnf" becomes [ValINSS_evtrnf]. Every parameter name must therefore
				' be "@" followed by the exact column name.
				sqlInsert.Append(p.Name.Replace("@", ""))
				sqlInsert.Append("],")
				' One "?" per kept column, appended in the same order as the column names.
				values.Append("?,")
			End If
		Next

		Dim pIdentity As UAUADODB.Parameter = New ParameterClass()

		' Output direction lets the value selected from SCOPE_IDENTITY() come back in this
		' parameter after execution. The lookup by name needs CreateParameters to have added it
		' first.
		cmd.Parameters(Parameters.Num_evtrnf.Name).Direction = ParameterDirectionEnum.adParamOutput

		' This batch is an INSERT followed by SELECT ? = SCOPE_IDENTITY(). ADO placeholders are
		' positional, so the "?" marks must line up with cmd.Parameters in order. The 17 data
		' columns take the first 17 marks. Num_evtrnf is appended last by CreateParameters and set
		' to output above, so it takes the final mark and receives the new key. Reordering
		' CreateParameters, or appending any parameter after the key, shifts every value onto the
		' wrong column.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
					  New Object() {QuerySource, _
							sqlInsert.ToString(0, sqlInsert.Length - 1), _
							values.ToString(0, values.Length - 1), _
							"?"})

		' Returned without being executed. Nothing here opens a connection or reads the output
		' value.
		Return cmd

	End Function

	''' <summary>
	''' The update text comes from the full parameter list, data columns first and the key last, as
	''' CreateParameters adds them.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		' Same setup as the insert: a new text command on each call.
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		' The insert's change of the key parameter to output direction is not made here.
		CreateParameters(cmd)

		' GetSQLUpdate receives the filled collection. The text it returns must place its
		' placeholders in the same positional order as these parameters.
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Only the key parameter is appended, so the condition from GetWherePrimaryKey must use
	''' nothing but Num_evtrnf. The parameter text goes ahead of the DELETE, as in LoadByPrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim sql As New StringBuilder()
		Dim cmd As Command = New CommandClass()
		' A text command that will hold a single parameter.
		cmd.CommandType = CommandTypeEnum.adCmdText

		' The key parameter is appended alone, and no value is bound to it here.
		cmd.Parameters.Append(Parameters.Num_evtrnf)

		' Called with the command, whereas LoadByPrimaryKey passes a ListDictionary.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' &= appends, so the text from CriaDeclaracaoParametros stays in front of the DELETE.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & _
					  "] WHERE " & Me.GetWherePrimaryKey

		Return cmd

	End Function

	''' <summary>
	''' Appends one parameter per column, data columns first and the key last. The insert command
	''' depends on this exact order, and the update text is built from the same list.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		' Example of the resulting positions: index 0 is @EmpresaNF_evtrnf, index 3 is
		' @DataPagamento_evtrnf, index 16 is @ValAgreg_evtrnf and index 17 is @Num_evtrnf,
		' eighteen in all. Each line calls the factory afresh, so no other command shares these
		' parameter objects.
		cmd.Parameters.Append(Parameters.EmpresaNF_evtrnf)
		cmd.Parameters.Append(Parameters.NumNF_evtrnf)
		cmd.Parameters.Append(Parameters.NumEvento_evtrnf)
		cmd.Parameters.Append(Parameters.DataPagamento_evtrnf)
		' Num_evtrnf is passed over here even though it is fifth in ColumnNames. For the commands,
		' only its position at the end matters.
		cmd.Parameters.Append(Parameters.ValTotalBruto_evtrnf)
		cmd.Parameters.Append(Parameters.ValBaseCalculoINSS_evtrnf)
		cmd.Parameters.Append(Parameters.ValINSS_evtrnf)
		cmd.Parameters.Append(Parameters.ValBaseCalculoIR_evtrnf)
		cmd.Parameters.Append(Parameters.ValIR_evtrnf)
		cmd.Parameters.Append(Parameters.ValBaseCalculoPIS_evtrnf)
		cmd.Parameters.Append(Parameters.ValPIS_evtrnf)
		cmd.Parameters.Append(Parameters.ValBaseCalculoCOFINS_evtrnf)
		cmd.Parameters.Append(Parameters.ValCOFINS_evtrnf)
		cmd.Parameters.Append(Parameters.ValBaseCalculoCSLL_evtrnf)
		cmd.Parameters.Append(Parameters.ValCSLL_evtrnf)
		cmd.Parameters.Append(Parameters.ValBaseCalculoAgreg_evtrnf)
		cmd.Parameters.Append(Parameters.ValAgreg_evtrnf)
		' The key must stay last, because the insert text places its "?" after all the data
		' columns.
		cmd.Parameters.Append(Parameters.Num_evtrnf)
	End Sub

	''' <summary>
	''' The only key column. Delete and LoadByPrimaryKey filter on it through GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' A new one-name array is created on each call, so a caller may change it without
		' affecting later calls.
		Return New String() {"Num_evtrnf"}

	End Function

	''' <summary>
	''' The same column is the identity. GetInsertCommand leaves it out of the column list and reads
	''' it back as output.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		' Kept equal to the key column and to Parameters.Num_evtrnf's name without "@". That name
		' is what GetInsertCommand compares against and sets to output.
		Return "Num_evtrnf"

	End Function

	''' <summary>
	''' Positions the current row by a zero-based index and returns nothing. The typed properties
	''' then read whichever row the cursor is on.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer

		' An Index at or past RowCount moves RowCount - 1 times from the first row, which leaves
		' the cursor on the last row. Zero or a negative Index stays on the first row. Any other
		' Index steps forward from the start, so Index 3 lands on the fourth row.
		' Every call rewinds first, so the cost grows with Index.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' Example with RowCount 5 and Index 9: after Rewind, i runs from 0 to 3, making four
			' MoveNext calls and ending on the fifth and last row. With no rows at all, an Index
			' of zero or more lands in this branch and the loop body does not run.
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			' Covers a negative Index as well as zero, including a negative Index on an empty
			' recordset.
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			' Example with RowCount 5 and Index 2: i runs from 0 to 1, making two MoveNext calls
			' and ending on the third row.
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' Single validation entry used by AddNew, Insert and Alter before they touch any row. The
	''' Delete overloads call ValidaDELETE instead.
	''' </summary>
	Private Sub ValidaDados(ByVal objEventoREINFNotaFiscalEntradaInfo As EventoREINFNotaFiscalEntradaInfo)
		Try
			ValidaDadosNotNull(objEventoREINFNotaFiscalEntradaInfo)

		Catch ex As Exception
			' Throw with no operand rethrows the caught exception with its stack trace intact, so
			' callers see the failure from ValidaDadosNotNull unchanged.
			Throw
		End Try
	End Sub

	''' <summary>
	''' Both Delete overloads call this with the key before anything is deleted. The integer
	''' overload calls it before building its info, and the info overload calls it before the
	''' database call.
	''' </summary>
	Private Sub ValidaDELETE(ByVal Num_evtrnf As Integer)

	End Sub

	''' <summary>
	''' Raises ExceptionValoresInvalidos with an empty first argument and Msg as the second, and
	''' only when Msg holds text.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objEventoREINFNotaFiscalEntradaInfo As EventoREINFNotaFiscalEntradaInfo)
		Dim Msg As String = ""

		Try

			If Not Msg = "" Then
				Throw New ExceptionValoresInvalidos("", Msg)
			End If
		Catch ex As Exception
			' As in ValidaDados, the bare Throw passes the exception on unchanged.
			Throw
		End Try
	End Sub

	''' <summary>
	''' Fills the current row from an info. It reuses a loaded row with the same key, or adds a new
	''' row when none matches or nothing is loaded. Nothing is written to the database here.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objEventoREINFNotaFiscalEntradaInfo As EventoREINFNotaFiscalEntradaInfo)
		' The Try only rethrows. If a step fails, the row stays in whatever state the earlier
		' steps reached, for example a newly added row that is only partly filled.
		Try
			' Validation comes before any row is added or repositioned, so an info that fails
			' leaves the recordset as it was.
			ValidaDados(objEventoREINFNotaFiscalEntradaInfo)

			' Stays False when nothing is loaded. Otherwise it records whether the lookup left the
			' cursor on a matching row.
			Dim Existe As Boolean = False
			' RowCount is converted to Boolean here. Any nonzero count runs the key lookup, and
			' zero goes straight to a new row.
			If Me.RowCount Then
				' When rows are loaded, a row with the same primary key is reused and overwritten
				' instead of adding a second one. EOF on the default view after the lookup is
				' taken as "no match", and only then is a new row added.
				Me.FindByPrimaryKey(objEventoREINFNotaFiscalEntradaInfo)
				' The cast assumes DefaultView is a RecordsetClass. A view of any other type would
				' make CType throw InvalidCastException before EOF is read.
				Existe = Not CType(Me.DefaultView, RecordsetClass).EOF

				If Not Existe Then
					' Example: with three rows loaded and no row keyed as the info, the lookup
					' ends at EOF and a fourth row is added. With a matching key, that row is
					' overwritten instead.
					MyBase.AddNew()
				End If
			Else
				' With RowCount 0 the lookup is skipped entirely and a new row is added every
				' time.
				MyBase.AddNew()
			End If

			' Num_evtrnf is never copied. A new row gets its key from the identity column, and a
			' reused row keeps the key it already has.
			Me.EmpresaNF_evtrnf = objEventoREINFNotaFiscalEntradaInfo.EmpresaNF_evtrnf
			' The assignments go through the Overridable typed properties of Me, so a derived
			' class that overrides a setter also affects what is copied.
			Me.NumNF_evtrnf = objEventoREINFNotaFiscalEntradaInfo.NumNF_evtrnf
			Me.NumEvento_evtrnf = objEventoREINFNotaFiscalEntradaInfo.NumEvento_evtrnf
			' The payment date is the only column whose null state is carried over from the info.
			' Every other column takes the info's value as it is.
			If objEventoREINFNotaFiscalEntradaInfo.IsColumnNull(objEventoREINFNotaFiscalEntradaInfo.ColumnNames.DataPagamento_evtrnf) Then
				' The null test and SetColumnNull both use the info's ColumnNames string. That
				' string must equal this entity's column name for the right field to be cleared.
				Me.SetColumnNull(objEventoREINFNotaFiscalEntradaInfo.ColumnNames.DataPagamento_evtrnf)
			Else
				Me.DataPagamento_evtrnf = objEventoREINFNotaFiscalEntradaInfo.DataPagamento_evtrnf
			End If
			' Example: an info holding 1500.0 in ValTotalBruto_evtrnf leaves 1500.0 in the current
			' row's ValTotalBruto_evtrnf, whether that row was reused or just added.
			Me.ValTotalBruto_evtrnf = objEventoREINFNotaFiscalEntradaInfo.ValTotalBruto_evtrnf
			Me.ValBaseCalculoINSS_evtrnf = objEventoREINFNotaFiscalEntradaInfo.ValBaseCalculoINSS_evtrnf
			Me.ValINSS_evtrnf = objEventoREINFNotaFiscalEntradaInfo.ValINSS_evtrnf
			Me.ValBaseCalculoIR_evtrnf = objEventoREINFNotaFiscalEntradaInfo.ValBaseCalculoIR_evtrnf
			Me.ValIR_evtrnf = objEventoREINFNotaFiscalEntradaInfo.ValIR_evtrnf
			Me.ValBaseCalculoPIS_evtrnf = objEventoREINFNotaFiscalEntradaInfo.ValBaseCalculoPIS_evtrnf
			Me.ValPIS_evtrnf = objEventoREINFNotaFiscalEntradaInfo.ValPIS_evtrnf
			Me.ValBaseCalculoCOFINS_evtrnf = objEventoREINFNotaFiscalEntradaInfo.ValBaseCalculoCOFINS_evtrnf
			Me.ValCOFINS_evtrnf = objEventoREINFNotaFiscalEntradaInfo.ValCOFINS_evtrnf
			Me.ValBaseCalculoCSLL_evtrnf = objEventoREINFNotaFiscalEntradaInfo.ValBaseCalculoCSLL_evtrnf
			Me.ValCSLL_evtrnf = objEventoREINFNotaFiscalEntradaInfo.ValCSLL_evtrnf
			Me.ValBaseCalculoAgreg_evtrnf = objEventoREINFNotaFiscalEntradaInfo.ValBaseCalculoAgreg_evtrnf
			Me.ValAgreg_evtrnf = objEventoREINFNotaFiscalEntradaInfo.ValAgreg_evtrnf
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates the info, inserts it through the base class and returns its key.
	''' </summary>
	Public Overloads Function Insert(ByVal objEventoREINFNotaFiscalEntradaInfo As EventoREINFNotaFiscalEntradaInfo) As Integer
		Try
			' Same validation as AddNew and Alter, run before the base insert is attempted.
			ValidaDados(objEventoREINFNotaFiscalEntradaInfo)

			' The info itself goes to the base insert. This entity's current row is not filled
			' from it in this method.
			MyBase.Insert(objEventoREINFNotaFiscalEntradaInfo)
			' The key is read back from the info after the base insert. The caller gets whatever
			' Num_evtrnf the info holds once MyBase.Insert returns.
			Return objEventoREINFNotaFiscalEntradaInfo.Num_evtrnf
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Validates the info, then updates its row through the base class.
	''' </summary>
	Public Overloads Sub Alter(ByVal objEventoREINFNotaFiscalEntradaInfo As EventoREINFNotaFiscalEntradaInfo)
		Try
			ValidaDados(objEventoREINFNotaFiscalEntradaInfo)

			' The info goes to the base Alter unchanged. Which row is updated is left to the base
			' method.
			MyBase.Alter(objEventoREINFNotaFiscalEntradaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Delete(ByVal Num_evtrnf As Integer)
		Try
			' Runs on the raw argument, before the info is built.
			ValidaDELETE(Num_evtrnf)

			' Builds an info holding only the key. The delete by object needs nothing else,
			' because both the command and the in-memory lookup filter on Num_evtrnf alone.
			Dim EventoREINFNotaFiscalEntradaInfo As New EventoREINFNotaFiscalEntradaInfo
			EventoREINFNotaFiscalEntradaInfo.Num_evtrnf = Num_evtrnf
			' Passing an info makes this call resolve to the info overload below, not to the base
			' Delete, so the loaded recordset is cleaned up as well.
			Me.Delete(EventoREINFNotaFiscalEntradaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes the row in the database by the info's key, then removes the same row from the loaded
	''' recordset if one is there.
	''' </summary>
	Public Overloads Sub Delete(ByVal objEventoREINFNotaFiscalEntradaInfo As EventoREINFNotaFiscalEntradaInfo)
		Dim objEventoREINFNotaFiscalEntrada As New EventoREINFNotaFiscalEntrada()

		Try
			' Checked before the database is touched, using the key taken from the info.
			ValidaDELETE(objEventoREINFNotaFiscalEntradaInfo.Num_evtrnf)

			' The database delete runs first. If it throws, the catch rethrows and the loaded
			' rows, position and filter are left as they were.
			MyBase.Delete(objEventoREINFNotaFiscalEntradaInfo)
			' After the database delete, the matching row is also removed from the loaded
			' recordset so the in-memory rows agree with the table. When nothing is loaded, this
			' step is skipped.
			If Me.RowCount Then

				' Position and filter are saved first because the key lookup below repositions the
				' view. The restore at the end puts the caller back on the row and filter it had
				' before.
				Me.ArmazenarPosicaoEFiltro()

				' Only the key is set, because GetPrimaryKeyFields names Num_evtrnf as the sole
				' key column the lookup needs.
				Dim objEventoREINFNotaFiscalEntradaInfoAUX As New EventoREINFNotaFiscalEntradaInfo

				objEventoREINFNotaFiscalEntradaInfoAUX.Num_evtrnf = objEventoREINFNotaFiscalEntradaInfo.Num_evtrnf
				Me.FindByPrimaryKey(objEventoREINFNotaFiscalEntradaInfoAUX)
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then
					' adAffectCurrent limits both the delete and the accept to the row the lookup
					' found. Other loaded rows keep their pending state.
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' Reached only when nothing threw after ArmazenarPosicaoEFiltro. A failure in the
				' lookup or the in-memory delete goes to the catch without restoring the saved
				' position and filter.
				Me.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new info, reading whichever row the cursor is on, so callers
	''' position with Item or a load first. Each call returns a separate info object.
	''' </summary>
	Public Function GetInfoData() As EventoREINFNotaFiscalEntradaInfo
		Dim objEventoREINFNotaFiscalEntradaInfo As New EventoREINFNotaFiscalEntradaInfo

		' This test is false when there is no current row, with BOF or EOF set. In that case an
		' info with default values is returned, never Nothing.
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
			' Values are read through the Overridable typed properties, so derived overrides
			' affect the copy.
			objEventoREINFNotaFiscalEntradaInfo.EmpresaNF_evtrnf = EmpresaNF_evtrnf
			objEventoREINFNotaFiscalEntradaInfo.NumNF_evtrnf = NumNF_evtrnf
			objEventoREINFNotaFiscalEntradaInfo.NumEvento_evtrnf = NumEvento_evtrnf
			' For a null payment date, the info's date is left at its default value.
			If Not IsColumnNull("DataPagamento_evtrnf") Then
				objEventoREINFNotaFiscalEntradaInfo.DataPagamento_evtrnf = DataPagamento_evtrnf
			End If
			' Unlike AddNew, this copies the key, so the returned info carries the row's
			' Num_evtrnf.
			objEventoREINFNotaFiscalEntradaInfo.Num_evtrnf = Num_evtrnf
			objEventoREINFNotaFiscalEntradaInfo.ValTotalBruto_evtrnf = ValTotalBruto_evtrnf
			objEventoREINFNotaFiscalEntradaInfo.ValBaseCalculoINSS_evtrnf = ValBaseCalculoINSS_evtrnf
			objEventoREINFNotaFiscalEntradaInfo.ValINSS_evtrnf = ValINSS_evtrnf
			objEventoREINFNotaFiscalEntradaInfo.ValBaseCalculoIR_evtrnf = ValBaseCalculoIR_evtrnf
			objEventoREINFNotaFiscalEntradaInfo.ValIR_evtrnf = ValIR_evtrnf
			objEventoREINFNotaFiscalEntradaInfo.ValBaseCalculoPIS_evtrnf = ValBaseCalculoPIS_evtrnf
			objEventoREINFNotaFiscalEntradaInfo.ValPIS_evtrnf = ValPIS_evtrnf
			objEventoREINFNotaFiscalEntradaInfo.ValBaseCalculoCOFINS_evtrnf = ValBaseCalculoCOFINS_evtrnf
			objEventoREINFNotaFiscalEntradaInfo.ValCOFINS_evtrnf = ValCOFINS_evtrnf
			objEventoREINFNotaFiscalEntradaInfo.ValBaseCalculoCSLL_evtrnf = ValBaseCalculoCSLL_evtrnf
			objEventoREINFNotaFiscalEntradaInfo.ValCSLL_evtrnf = ValCSLL_evtrnf
			objEventoREINFNotaFiscalEntradaInfo.ValBaseCalculoAgreg_evtrnf = ValBaseCalculoAgreg_evtrnf
			objEventoREINFNotaFiscalEntradaInfo.ValAgreg_evtrnf = ValAgreg_evtrnf
		End If

		Return objEventoREINFNotaFiscalEntradaInfo

	End Function

#Region "Parameters"
	''' <summary>
	''' Every property calls the factory on each read instead of caching a parameter. Names are "@"
	''' followed by the column name, because GetInsertCommand and AddJoinCondition recover column
	''' names by stripping "@". The types pair with the typed properties: SmallInt with Short, Int
	''' with Integer, BigInt with Long, and DateTime with DateTime.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters

		Public Shared ReadOnly Property EmpresaNF_evtrnf() As UAUADODB.Parameter
			Get
				' Each read creates a new parameter object from the name, the SqlDbType and 0.
				' Appending this property to two commands therefore gives each command its own
				' object.
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaNF_evtrnf", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumNF_evtrnf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumNF_evtrnf", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumEvento_evtrnf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumEvento_evtrnf", SqlDbType.BigInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataPagamento_evtrnf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataPagamento_evtrnf", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Num_evtrnf() As UAUADODB.Parameter
			Get
				' The key and identity parameter. Its Name, "@Num_evtrnf", is what
				' GetInsertCommand compares against to skip the column and to set the output
				' direction.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_evtrnf", SqlDbType.Int, 0)
			End Get
		End Property

		''' <summary>
		''' First of the thirteen amount columns. All thirteen use the same adDouble, 18 and 6
		''' arguments, so amounts bind alike in inserts, updates, filters and joins.
		''' </summary>
		Public Shared ReadOnly Property ValTotalBruto_evtrnf() As UAUADODB.Parameter
			Get
				' The amounts use the DataTypeEnum overload as adDouble with 18 and 6 as further
				' arguments. The key and other columns use the SqlDbType overload with 0.
				Return UAUADODBUtil.CriaADODBAParameter("@ValTotalBruto_evtrnf", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ValBaseCalculoINSS_evtrnf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCalculoINSS_evtrnf", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ValINSS_evtrnf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValINSS_evtrnf", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ValBaseCalculoIR_evtrnf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCalculoIR_evtrnf", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ValIR_evtrnf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValIR_evtrnf", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ValBaseCalculoPIS_evtrnf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCalculoPIS_evtrnf", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ValPIS_evtrnf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValPIS_evtrnf", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ValBaseCalculoCOFINS_evtrnf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCalculoCOFINS_evtrnf", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ValCOFINS_evtrnf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValCOFINS_evtrnf", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ValBaseCalculoCSLL_evtrnf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCalculoCSLL_evtrnf", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ValCSLL_evtrnf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValCSLL_evtrnf", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ValBaseCalculoAgreg_evtrnf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCalculoAgreg_evtrnf", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ValAgreg_evtrnf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValAgreg_evtrnf", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

	End Class
#End Region

#Region "Properties"
	''' <summary>
	''' The typed accessors have no way to signal null. The s_ properties below map null to an empty
	''' string.
	''' </summary>
	Public Overridable Property EmpresaNF_evtrnf As Short
		Get
			' The slot and the column name go to GetField together, and GetShort turns its result
			' into a Short. The setter passes the same pair to SetShort.
			Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaNF_evtrnf, ColumnNames.EmpresaNF_evtrnf))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaNF_evtrnf, ColumnNames.EmpresaNF_evtrnf), Value)
		End Set
	End Property

	Public Overridable Property NumNF_evtrnf As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumNF_evtrnf, ColumnNames.NumNF_evtrnf))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumNF_evtrnf, ColumnNames.NumNF_evtrnf), Value)
		End Set
	End Property

	Public Overridable Property NumEvento_evtrnf As Long
		Get
			Return MyBase.GetLong(MyBase.GetField(Me.fields.NumEvento_evtrnf, ColumnNames.NumEvento_evtrnf))
		End Get
		Set(ByVal Value As Long)
			MyBase.SetLong(MyBase.GetField(Me.fields.NumEvento_evtrnf, ColumnNames.NumEvento_evtrnf), Value)
		End Set
	End Property

	Public Overridable Property DataPagamento_evtrnf As DateTime
		Get
			' No null handling here. GetInfoData tests IsColumnNull before reading this property,
			' and AddNew uses SetColumnNull rather than this setter for a null date.
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataPagamento_evtrnf, ColumnNames.DataPagamento_evtrnf))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataPagamento_evtrnf, ColumnNames.DataPagamento_evtrnf), Value)
		End Set
	End Property

	Public Overridable Property Num_evtrnf As Integer
		Get
			' Writing this property changes the current row's key. AddNew from an info does not
			' write it, while GetInfoData reads it back into the info.
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_evtrnf, ColumnNames.Num_evtrnf))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_evtrnf, ColumnNames.Num_evtrnf), Value)
		End Set
	End Property

	Public Overridable Property ValTotalBruto_evtrnf As Double
		Get
			' Amounts travel as Double through GetDouble and SetDouble, matching the adDouble
			' parameters.
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValTotalBruto_evtrnf, ColumnNames.ValTotalBruto_evtrnf))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValTotalBruto_evtrnf, ColumnNames.ValTotalBruto_evtrnf), Value)
		End Set
	End Property

	Public Overridable Property ValBaseCalculoINSS_evtrnf As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValBaseCalculoINSS_evtrnf, ColumnNames.ValBaseCalculoINSS_evtrnf))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValBaseCalculoINSS_evtrnf, ColumnNames.ValBaseCalculoINSS_evtrnf), Value)
		End Set
	End Property

	Public Overridable Property ValINSS_evtrnf As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValINSS_evtrnf, ColumnNames.ValINSS_evtrnf))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValINSS_evtrnf, ColumnNames.ValINSS_evtrnf), Value)
		End Set
	End Property

	Public Overridable Property ValBaseCalculoIR_evtrnf As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValBaseCalculoIR_evtrnf, ColumnNames.ValBaseCalculoIR_evtrnf))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValBaseCalculoIR_evtrnf, ColumnNames.ValBaseCalculoIR_evtrnf), Value)
		End Set
	End Property

	Public Overridable Property ValIR_evtrnf As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValIR_evtrnf, ColumnNames.ValIR_evtrnf))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValIR_evtrnf, ColumnNames.ValIR_evtrnf), Value)
		End Set
	End Property

	Public Overridable Property ValBaseCalculoPIS_evtrnf As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValBaseCalculoPIS_evtrnf, ColumnNames.ValBaseCalculoPIS_evtrnf))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValBaseCalculoPIS_evtrnf, ColumnNames.ValBaseCalculoPIS_evtrnf), Value)
		End Set
	End Property

	Public Overridable Property ValPIS_evtrnf As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValPIS_evtrnf, ColumnNames.ValPIS_evtrnf))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValPIS_evtrnf, ColumnNames.ValPIS_evtrnf), Value)
		End Set
	End Property

	Public Overridable Property ValBaseCalculoCOFINS_evtrnf As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValBaseCalculoCOFINS_evtrnf, ColumnNames.ValBaseCalculoCOFINS_evtrnf))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValBaseCalculoCOFINS_evtrnf, ColumnNames.ValBaseCalculoCOFINS_evtrnf), Value)
		End Set
	End Property

	Public Overridable Property ValCOFINS_evtrnf As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValCOFINS_evtrnf, ColumnNames.ValCOFINS_evtrnf))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValCOFINS_evtrnf, ColumnNames.ValCOFINS_evtrnf), Value)
		End Set
	End Property

	Public Overridable Property ValBaseCalculoCSLL_evtrnf As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValBaseCalculoCSLL_evtrnf, ColumnNames.ValBaseCalculoCSLL_evtrnf))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValBaseCalculoCSLL_evtrnf, ColumnNames.ValBaseCalculoCSLL_evtrnf), Value)
		End Set
	End Property

	Public Overridable Property ValCSLL_evtrnf As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValCSLL_evtrnf, ColumnNames.ValCSLL_evtrnf))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValCSLL_evtrnf, ColumnNames.ValCSLL_evtrnf), Value)
		End Set
	End Property

	Public Overridable Property ValBaseCalculoAgreg_evtrnf As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValBaseCalculoAgreg_evtrnf, ColumnNames.ValBaseCalculoAgreg_evtrnf))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValBaseCalculoAgreg_evtrnf, ColumnNames.ValBaseCalculoAgreg_evtrnf), Value)
		End Set
	End Property

	Public Overridable Property ValAgreg_evtrnf As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValAgreg_evtrnf, ColumnNames.ValAgreg_evtrnf))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValAgreg_evtrnf, ColumnNames.ValAgreg_evtrnf), Value)
		End Set
	End Property

	''' <summary>
	''' String form of the column. A database null reads as "", and writing "" stores null. Any
	''' other text goes through the typed setter.
	''' </summary>
	Public Overridable Property s_EmpresaNF_evtrnf As String
		Get
			' The null test comes first, so GetShortAsString is reached only for a non-null value.
			If Me.IsColumnNull(ColumnNames.EmpresaNF_evtrnf) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaNF_evtrnf, ColumnNames.EmpresaNF_evtrnf))
			End If
		End Get
		Set(ByVal value As String)
			' In VB a Nothing string compares equal to String.Empty, so assigning Nothing also
			' stores null instead of reaching the parser.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.EmpresaNF_evtrnf)
			Else
				' The converted value is assigned through the Overridable typed property, so a
				' derived override of EmpresaNF_evtrnf applies to string input too.
				Me.EmpresaNF_evtrnf = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumNF_evtrnf As String
		Get
			If Me.IsColumnNull(ColumnNames.NumNF_evtrnf) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumNF_evtrnf, ColumnNames.NumNF_evtrnf))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumNF_evtrnf)
			Else
				Me.NumNF_evtrnf = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumEvento_evtrnf As String
		Get
			If Me.IsColumnNull(ColumnNames.NumEvento_evtrnf) Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.NumEvento_evtrnf, ColumnNames.NumEvento_evtrnf))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumEvento_evtrnf)
			Else
				Me.NumEvento_evtrnf = MyBase.SetLongAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataPagamento_evtrnf As String
		Get
			If Me.IsColumnNull(ColumnNames.DataPagamento_evtrnf) Then
				Return String.Empty
			Else
				' The text form of the date comes from GetDateTimeAsString, so its format is set
				' there and not in this property.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataPagamento_evtrnf, ColumnNames.DataPagamento_evtrnf))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataPagamento_evtrnf)
			Else
				Me.DataPagamento_evtrnf = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Num_evtrnf As String
		Get
			If Me.IsColumnNull(ColumnNames.Num_evtrnf) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_evtrnf, ColumnNames.Num_evtrnf))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Num_evtrnf)
			Else
				' Assigning an empty string here marks the key column null on the current row.
				Me.Num_evtrnf = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValTotalBruto_evtrnf As String
		Get
			If Me.IsColumnNull(ColumnNames.ValTotalBruto_evtrnf) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValTotalBruto_evtrnf, ColumnNames.ValTotalBruto_evtrnf))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ValTotalBruto_evtrnf)
			Else
				' Example: assigning "" stores null in ValTotalBruto_evtrnf, and a later read
				' returns "" again rather than a formatted number.
				Me.ValTotalBruto_evtrnf = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValBaseCalculoINSS_evtrnf As String
		Get
			If Me.IsColumnNull(ColumnNames.ValBaseCalculoINSS_evtrnf) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValBaseCalculoINSS_evtrnf, ColumnNames.ValBaseCalculoINSS_evtrnf))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ValBaseCalculoINSS_evtrnf)
			Else
				Me.ValBaseCalculoINSS_evtrnf = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValINSS_evtrnf As String
		Get
			If Me.IsColumnNull(ColumnNames.ValINSS_evtrnf) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValINSS_evtrnf, ColumnNames.ValINSS_evtrnf))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ValINSS_evtrnf)
			Else
				Me.ValINSS_evtrnf = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValBaseCalculoIR_evtrnf As String
		Get
			If Me.IsColumnNull(ColumnNames.ValBaseCalculoIR_evtrnf) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValBaseCalculoIR_evtrnf, ColumnNames.ValBaseCalculoIR_evtrnf))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ValBaseCalculoIR_evtrnf)
			Else
				Me.ValBaseCalculoIR_evtrnf = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValIR_evtrnf As String
		Get
			If Me.IsColumnNull(ColumnNames.ValIR_evtrnf) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValIR_evtrnf, ColumnNames.ValIR_evtrnf))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ValIR_evtrnf)
			Else
				Me.ValIR_evtrnf = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValBaseCalculoPIS_evtrnf As String
		Get
			If Me.IsColumnNull(ColumnNames.ValBaseCalculoPIS_evtrnf) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValBaseCalculoPIS_evtrnf, ColumnNames.ValBaseCalculoPIS_evtrnf))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ValBaseCalculoPIS_evtrnf)
			Else
				Me.ValBaseCalculoPIS_evtrnf = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValPIS_evtrnf As String
		Get
			If Me.IsColumnNull(ColumnNames.ValPIS_evtrnf) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValPIS_evtrnf, ColumnNames.ValPIS_evtrnf))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ValPIS_evtrnf)
			Else
				Me.ValPIS_evtrnf = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValBaseCalculoCOFINS_evtrnf As String
		Get
			If Me.IsColumnNull(ColumnNames.ValBaseCalculoCOFINS_evtrnf) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValBaseCalculoCOFINS_evtrnf, ColumnNames.ValBaseCalculoCOFINS_evtrnf))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ValBaseCalculoCOFINS_evtrnf)
			Else
				Me.ValBaseCalculoCOFINS_evtrnf = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValCOFINS_evtrnf As String
		Get
			If Me.IsColumnNull(ColumnNames.ValCOFINS_evtrnf) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValCOFINS_evtrnf, ColumnNames.ValCOFINS_evtrnf))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ValCOFINS_evtrnf)
			Else
				Me.ValCOFINS_evtrnf = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValBaseCalculoCSLL_evtrnf As String
		Get
			If Me.IsColumnNull(ColumnNames.ValBaseCalculoCSLL_evtrnf) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValBaseCalculoCSLL_evtrnf, ColumnNames.ValBaseCalculoCSLL_evtrnf))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ValBaseCalculoCSLL_evtrnf)
			Else
				Me.ValBaseCalculoCSLL_evtrnf = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValCSLL_evtrnf As String
		Get
			If Me.IsColumnNull(ColumnNames.ValCSLL_evtrnf) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValCSLL_evtrnf, ColumnNames.ValCSLL_evtrnf))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ValCSLL_evtrnf)
			Else
				Me.ValCSLL_evtrnf = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValBaseCalculoAgreg_evtrnf As String
		Get
			If Me.IsColumnNull(ColumnNames.ValBaseCalculoAgreg_evtrnf) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValBaseCalculoAgreg_evtrnf, ColumnNames.ValBaseCalculoAgreg_evtrnf))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ValBaseCalculoAgreg_evtrnf)
			Else
				Me.ValBaseCalculoAgreg_evtrnf = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValAgreg_evtrnf As String
		Get
			If Me.IsColumnNull(ColumnNames.ValAgreg_evtrnf) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValAgreg_evtrnf, ColumnNames.ValAgreg_evtrnf))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ValAgreg_evtrnf)
			Else
				Me.ValAgreg_evtrnf = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property


#End Region

#Region "String Properties"

	''' <summary>
	''' COM-visible copy of the column names as read-only properties, because ColumnNames holds the
	''' same strings as constants and is hidden from COM. The two lists must stay identical.
	''' </summary>
	<ComClass()>
	Public Class EventoREINFNotaFiscalEntradaColumnNames

		''' <summary>
		''' Instance properties that return literals. ColumnNamesCOM hands out one shared instance
		''' per entity.
		''' </summary>
		Public ReadOnly Property EmpresaNF_evtrnf() As String
			Get
				Return "EmpresaNF_evtrnf"
			End Get
		End Property

		Public ReadOnly Property NumNF_evtrnf() As String
			Get
				Return "NumNF_evtrnf"
			End Get
		End Property

		Public ReadOnly Property NumEvento_evtrnf() As String
			Get
				Return "NumEvento_evtrnf"
			End Get
		End Property

		Public ReadOnly Property DataPagamento_evtrnf() As String
			Get
				Return "DataPagamento_evtrnf"
			End Get
		End Property

		''' <summary>
		''' The key and identity column, the same string that GetPrimaryKeyFields and
		''' GetIdentityField return.
		''' </summary>
		Public ReadOnly Property Num_evtrnf() As String
			Get
				Return "Num_evtrnf"
			End Get
		End Property

		Public ReadOnly Property ValTotalBruto_evtrnf() As String
			Get
				Return "ValTotalBruto_evtrnf"
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoINSS_evtrnf() As String
			Get
				Return "ValBaseCalculoINSS_evtrnf"
			End Get
		End Property

		Public ReadOnly Property ValINSS_evtrnf() As String
			Get
				Return "ValINSS_evtrnf"
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoIR_evtrnf() As String
			Get
				Return "ValBaseCalculoIR_evtrnf"
			End Get
		End Property

		Public ReadOnly Property ValIR_evtrnf() As String
			Get
				Return "ValIR_evtrnf"
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoPIS_evtrnf() As String
			Get
				Return "ValBaseCalculoPIS_evtrnf"
			End Get
		End Property

		Public ReadOnly Property ValPIS_evtrnf() As String
			Get
				Return "ValPIS_evtrnf"
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoCOFINS_evtrnf() As String
			Get
				Return "ValBaseCalculoCOFINS_evtrnf"
			End Get
		End Property

		Public ReadOnly Property ValCOFINS_evtrnf() As String
			Get
				Return "ValCOFINS_evtrnf"
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoCSLL_evtrnf() As String
			Get
				Return "ValBaseCalculoCSLL_evtrnf"
			End Get
		End Property

		Public ReadOnly Property ValCSLL_evtrnf() As String
			Get
				Return "ValCSLL_evtrnf"
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoAgreg_evtrnf() As String
			Get
				Return "ValBaseCalculoAgreg_evtrnf"
			End Get
		End Property

		Public ReadOnly Property ValAgreg_evtrnf() As String
			Get
				Return "ValAgreg_evtrnf"
			End Get
		End Property

	End Class

	''' <summary>
	''' These constants are the keys used by the where, aggregate and join helpers and by
	''' IsColumnNull and SetColumnNull. Each must equal the database column name and the matching
	''' parameter name without "@".
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames

		''' <summary>
		''' Every typed property also passes this constant to GetField, together with its field
		''' slot.
		''' </summary>
		Public Const EmpresaNF_evtrnf As String = "EmpresaNF_evtrnf"
		Public Const NumNF_evtrnf As String = "NumNF_evtrnf"
		Public Const NumEvento_evtrnf As String = "NumEvento_evtrnf"
		''' <summary>
		''' The one column that AddNew and GetInfoData treat as nullable when copying to or from an
		''' info.
		''' </summary>
		Public Const DataPagamento_evtrnf As String = "DataPagamento_evtrnf"
		''' <summary>
		''' Key and identity column. GetPrimaryKeyFields and GetIdentityField repeat this string as
		''' literals rather than referring to the constant.
		''' </summary>
		Public Const Num_evtrnf As String = "Num_evtrnf"
		Public Const ValTotalBruto_evtrnf As String = "ValTotalBruto_evtrnf"
		Public Const ValBaseCalculoINSS_evtrnf As String = "ValBaseCalculoINSS_evtrnf"
		Public Const ValINSS_evtrnf As String = "ValINSS_evtrnf"
		Public Const ValBaseCalculoIR_evtrnf As String = "ValBaseCalculoIR_evtrnf"
		Public Const ValIR_evtrnf As String = "ValIR_evtrnf"
		Public Const ValBaseCalculoPIS_evtrnf As String = "ValBaseCalculoPIS_evtrnf"
		Public Const ValPIS_evtrnf As String = "ValPIS_evtrnf"
		Public Const ValBaseCalculoCOFINS_evtrnf As String = "ValBaseCalculoCOFINS_evtrnf"
		Public Const ValCOFINS_evtrnf As String = "ValCOFINS_evtrnf"
		Public Const ValBaseCalculoCSLL_evtrnf As String = "ValBaseCalculoCSLL_evtrnf"
		Public Const ValCSLL_evtrnf As String = "ValCSLL_evtrnf"
		Public Const ValBaseCalculoAgreg_evtrnf As String = "ValBaseCalculoAgreg_evtrnf"
		Public Const ValAgreg_evtrnf As String = "ValAgreg_evtrnf"

	End Class

#End Region

	''' <summary>
	''' Holds one field slot per column. Every typed property passes its slot to GetField together
	''' with the column name.
	''' </summary>
	Private Class MyFields

		''' <summary>
		''' Slots start as Nothing and are handed to GetField on every typed access.
		''' </summary>
		Private _EmpresaNF_evtrnf As UAUADODB.Field
		Private _NumNF_evtrnf As UAUADODB.Field
		Private _NumEvento_evtrnf As UAUADODB.Field
		Private _DataPagamento_evtrnf As UAUADODB.Field
		Private _Num_evtrnf As UAUADODB.Field
		Private _ValTotalBruto_evtrnf As UAUADODB.Field
		Private _ValBaseCalculoINSS_evtrnf As UAUADODB.Field
		Private _ValINSS_evtrnf As UAUADODB.Field
		Private _ValBaseCalculoIR_evtrnf As UAUADODB.Field
		Private _ValIR_evtrnf As UAUADODB.Field
		Private _ValBaseCalculoPIS_evtrnf As UAUADODB.Field
		Private _ValPIS_evtrnf As UAUADODB.Field
		Private _ValBaseCalculoCOFINS_evtrnf As UAUADODB.Field
		Private _ValCOFINS_evtrnf As UAUADODB.Field
		Private _ValBaseCalculoCSLL_evtrnf As UAUADODB.Field
		Private _ValCSLL_evtrnf As UAUADODB.Field
		Private _ValBaseCalculoAgreg_evtrnf As UAUADODB.Field
		Private _ValAgreg_evtrnf As UAUADODB.Field

		''' <summary>
		''' Plain get and set. The typed properties read the slot and pass it on without setting it
		''' themselves.
		''' </summary>
		Public Property EmpresaNF_evtrnf() As UAUADODB.Field
			Get
				Return _EmpresaNF_evtrnf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_EmpresaNF_evtrnf = Value
			End Set
		End Property

		Public Property NumNF_evtrnf() As UAUADODB.Field
			Get
				Return _NumNF_evtrnf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumNF_evtrnf = Value
			End Set
		End Property

		Public Property NumEvento_evtrnf() As UAUADODB.Field
			Get
				Return _NumEvento_evtrnf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumEvento_evtrnf = Value
			End Set
		End Property

		Public Property DataPagamento_evtrnf() As UAUADODB.Field
			Get
				Return _DataPagamento_evtrnf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataPagamento_evtrnf = Value
			End Set
		End Property

		Public Property Num_evtrnf() As UAUADODB.Field
			Get
				Return _Num_evtrnf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Num_evtrnf = Value
			End Set
		End Property

		Public Property ValTotalBruto_evtrnf() As UAUADODB.Field
			Get
				Return _ValTotalBruto_evtrnf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValTotalBruto_evtrnf = Value
			End Set
		End Property

		Public Property ValBaseCalculoINSS_evtrnf() As UAUADODB.Field
			Get
				Return _ValBaseCalculoINSS_evtrnf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValBaseCalculoINSS_evtrnf = Value
			End Set
		End Property

		Public Property ValINSS_evtrnf() As UAUADODB.Field
			Get
				Return _ValINSS_evtrnf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValINSS_evtrnf = Value
			End Set
		End Property

		Public Property ValBaseCalculoIR_evtrnf() As UAUADODB.Field
			Get
				Return _ValBaseCalculoIR_evtrnf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValBaseCalculoIR_evtrnf = Value
			End Set
		End Property

		Public Property ValIR_evtrnf() As UAUADODB.Field
			Get
				Return _ValIR_evtrnf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValIR_evtrnf = Value
			End Set
		End Property

		Public Property ValBaseCalculoPIS_evtrnf() As UAUADODB.Field
			Get
				Return _ValBaseCalculoPIS_evtrnf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValBaseCalculoPIS_evtrnf = Value
			End Set
		End Property

		Public Property ValPIS_evtrnf() As UAUADODB.Field
			Get
				Return _ValPIS_evtrnf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValPIS_evtrnf = Value
			End Set
		End Property

		Public Property ValBaseCalculoCOFINS_evtrnf() As UAUADODB.Field
			Get
				Return _ValBaseCalculoCOFINS_evtrnf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValBaseCalculoCOFINS_evtrnf = Value
			End Set
		End Property

		Public Property ValCOFINS_evtrnf() As UAUADODB.Field
			Get
				Return _ValCOFINS_evtrnf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValCOFINS_evtrnf = Value
			End Set
		End Property

		Public Property ValBaseCalculoCSLL_evtrnf() As UAUADODB.Field
			Get
				Return _ValBaseCalculoCSLL_evtrnf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValBaseCalculoCSLL_evtrnf = Value
			End Set
		End Property

		Public Property ValCSLL_evtrnf() As UAUADODB.Field
			Get
				Return _ValCSLL_evtrnf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValCSLL_evtrnf = Value
			End Set
		End Property

		Public Property ValBaseCalculoAgreg_evtrnf() As UAUADODB.Field
			Get
				Return _ValBaseCalculoAgreg_evtrnf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValBaseCalculoAgreg_evtrnf = Value
			End Set
		End Property

		Public Property ValAgreg_evtrnf() As UAUADODB.Field
			Get
				Return _ValAgreg_evtrnf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValAgreg_evtrnf = Value
			End Set
		End Property

	End Class

	''' <summary>
	''' Wraps one JoinParameter from the entity's join list and exposes typed join conditions on
	''' this table's columns. The conditions live in the JoinParameter's JoinConditions dictionary,
	''' keyed by column, so wrappers over the same JoinParameter see the same conditions. The
	''' per-property fields here only cache references.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause

		''' <summary>
		''' The JoinParameter comes from JoinsProxy.Item. This wrapper adds nothing to it beyond its
		''' own caches.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The tear-off wraps the JoinParameter directly, not this clause, so conditions it adds
		''' land in the shared join.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Passes the column straight to the JoinParameter. This wrapper keeps no list of result
		''' columns of its own.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Clears the result columns on the shared JoinParameter, so other wrappers over it see the
		''' change too.
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Protected, so only a derived class can call it. It empties the shared dictionary and
		''' this wrapper's cache together. Other wrappers over the same JoinParameter keep their own
		''' cached references, which then refer to conditions no longer in the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._EmpresaNF_evtrnf_J = Nothing
			Me._NumNF_evtrnf_J = Nothing
			Me._NumEvento_evtrnf_J = Nothing
			Me._DataPagamento_evtrnf_J = Nothing
			Me._Num_evtrnf_J = Nothing
			Me._ValTotalBruto_evtrnf_J = Nothing
			Me._ValBaseCalculoINSS_evtrnf_J = Nothing
			Me._ValINSS_evtrnf_J = Nothing
			Me._ValBaseCalculoIR_evtrnf_J = Nothing
			Me._ValIR_evtrnf_J = Nothing
			Me._ValBaseCalculoPIS_evtrnf_J = Nothing
			Me._ValPIS_evtrnf_J = Nothing
			Me._ValBaseCalculoCOFINS_evtrnf_J = Nothing
			Me._ValCOFINS_evtrnf_J = Nothing
			Me._ValBaseCalculoCSLL_evtrnf_J = Nothing
			Me._ValCSLL_evtrnf_J = Nothing
			Me._ValBaseCalculoAgreg_evtrnf_J = Nothing
			Me._ValAgreg_evtrnf_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim res As JoinCondition
			Dim columnfrom As String

			If (FromJoinClause Is Nothing) Then
				' The bare name matches the key the tear-off properties use, so this path and
				' those properties share one condition per column.
				columnfrom = ColumnParameter.Name.Replace("@", "")
			Else
				columnfrom = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' The key lookup keeps duplicates out of the dictionary, so calling twice for the same
			' column returns the first condition.
			If Me._joinparameter.JoinConditions.ContainsKey(columnfrom) Then
				res = Me._joinparameter.JoinConditions.Item(columnfrom)
			Else
				' Created with an empty string and two Nothing arguments, whereas the tear-off
				' properties pass the table name as the last argument.
				res = New JoinCondition(columnfrom, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(res)
			End If

			Return res
		End Function


		''' <summary>
		''' Cached per JoinClause instance. JoinsProxy hands out a new JoinClause on every lookup,
		''' so this cache lasts only while the caller keeps that clause. The ContainsKey check in
		''' the tear-off still keeps the condition unique.
		''' </summary>
		Public ReadOnly Property EmpresaNF_evtrnf() As JoinCondition
			Get
				' Nothing means no condition is cached here. Even then, the tear-off returns the
				' existing condition from the dictionary if the column already has one.
				If _EmpresaNF_evtrnf_J Is Nothing Then
					_EmpresaNF_evtrnf_J = TearOff.EmpresaNF_evtrnf
				End If
				Return _EmpresaNF_evtrnf_J
			End Get
		End Property

		Public ReadOnly Property NumNF_evtrnf() As JoinCondition
			Get
				If _NumNF_evtrnf_J Is Nothing Then
					_NumNF_evtrnf_J = TearOff.NumNF_evtrnf
				End If
				Return _NumNF_evtrnf_J
			End Get
		End Property

		Public ReadOnly Property NumEvento_evtrnf() As JoinCondition
			Get
				If _NumEvento_evtrnf_J Is Nothing Then
					_NumEvento_evtrnf_J = TearOff.NumEvento_evtrnf
				End If
				Return _NumEvento_evtrnf_J
			End Get
		End Property

		Public ReadOnly Property DataPagamento_evtrnf() As JoinCondition
			Get
				If _DataPagamento_evtrnf_J Is Nothing Then
					_DataPagamento_evtrnf_J = TearOff.DataPagamento_evtrnf
				End If
				Return _DataPagamento_evtrnf_J
			End Get
		End Property

		Public ReadOnly Property Num_evtrnf() As JoinCondition
			Get
				If _Num_evtrnf_J Is Nothing Then
					_Num_evtrnf_J = TearOff.Num_evtrnf
				End If
				Return _Num_evtrnf_J
			End Get
		End Property

		Public ReadOnly Property ValTotalBruto_evtrnf() As JoinCondition
			Get
				If _ValTotalBruto_evtrnf_J Is Nothing Then
					_ValTotalBruto_evtrnf_J = TearOff.ValTotalBruto_evtrnf
				End If
				Return _ValTotalBruto_evtrnf_J
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoINSS_evtrnf() As JoinCondition
			Get
				If _ValBaseCalculoINSS_evtrnf_J Is Nothing Then
					_ValBaseCalculoINSS_evtrnf_J = TearOff.ValBaseCalculoINSS_evtrnf
				End If
				Return _ValBaseCalculoINSS_evtrnf_J
			End Get
		End Property

		Public ReadOnly Property ValINSS_evtrnf() As JoinCondition
			Get
				If _ValINSS_evtrnf_J Is Nothing Then
					_ValINSS_evtrnf_J = TearOff.ValINSS_evtrnf
				End If
				Return _ValINSS_evtrnf_J
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoIR_evtrnf() As JoinCondition
			Get
				If _ValBaseCalculoIR_evtrnf_J Is Nothing Then
					_ValBaseCalculoIR_evtrnf_J = TearOff.ValBaseCalculoIR_evtrnf
				End If
				Return _ValBaseCalculoIR_evtrnf_J
			End Get
		End Property

		Public ReadOnly Property ValIR_evtrnf() As JoinCondition
			Get
				If _ValIR_evtrnf_J Is Nothing Then
					_ValIR_evtrnf_J = TearOff.ValIR_evtrnf
				End If
				Return _ValIR_evtrnf_J
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoPIS_evtrnf() As JoinCondition
			Get
				If _ValBaseCalculoPIS_evtrnf_J Is Nothing Then
					_ValBaseCalculoPIS_evtrnf_J = TearOff.ValBaseCalculoPIS_evtrnf
				End If
				Return _ValBaseCalculoPIS_evtrnf_J
			End Get
		End Property

		Public ReadOnly Property ValPIS_evtrnf() As JoinCondition
			Get
				If _ValPIS_evtrnf_J Is Nothing Then
					_ValPIS_evtrnf_J = TearOff.ValPIS_evtrnf
				End If
				Return _ValPIS_evtrnf_J
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoCOFINS_evtrnf() As JoinCondition
			Get
				If _ValBaseCalculoCOFINS_evtrnf_J Is Nothing Then
					_ValBaseCalculoCOFINS_evtrnf_J = TearOff.ValBaseCalculoCOFINS_evtrnf
				End If
				Return _ValBaseCalculoCOFINS_evtrnf_J
			End Get
		End Property

		Public ReadOnly Property ValCOFINS_evtrnf() As JoinCondition
			Get
				If _ValCOFINS_evtrnf_J Is Nothing Then
					_ValCOFINS_evtrnf_J = TearOff.ValCOFINS_evtrnf
				End If
				Return _ValCOFINS_evtrnf_J
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoCSLL_evtrnf() As JoinCondition
			Get
				If _ValBaseCalculoCSLL_evtrnf_J Is Nothing Then
					_ValBaseCalculoCSLL_evtrnf_J = TearOff.ValBaseCalculoCSLL_evtrnf
				End If
				Return _ValBaseCalculoCSLL_evtrnf_J
			End Get
		End Property

		Public ReadOnly Property ValCSLL_evtrnf() As JoinCondition
			Get
				If _ValCSLL_evtrnf_J Is Nothing Then
					_ValCSLL_evtrnf_J = TearOff.ValCSLL_evtrnf
				End If
				Return _ValCSLL_evtrnf_J
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoAgreg_evtrnf() As JoinCondition
			Get
				If _ValBaseCalculoAgreg_evtrnf_J Is Nothing Then
					_ValBaseCalculoAgreg_evtrnf_J = TearOff.ValBaseCalculoAgreg_evtrnf
				End If
				Return _ValBaseCalculoAgreg_evtrnf_J
			End Get
		End Property

		Public ReadOnly Property ValAgreg_evtrnf() As JoinCondition
			Get
				If _ValAgreg_evtrnf_J Is Nothing Then
					_ValAgreg_evtrnf_J = TearOff.ValAgreg_evtrnf
				End If
				Return _ValAgreg_evtrnf_J
			End Get
		End Property


		''' <summary>
		''' Reads and writes the JoinParameter's JoinConditions directly, keyed by the bare column
		''' name, so it needs no cache to avoid duplicates.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter

			''' <summary>
			''' Takes the JoinParameter itself, not a JoinClause, which is why JoinClause passes its
			''' _joinparameter in.
			''' </summary>
			Public Sub New(clause As JoinParameter)
				Me._clause = clause
			End Sub


			Public ReadOnly Property EmpresaNF_evtrnf() As JoinCondition

				Get
					' Looks up by the bare column name before adding. Repeated reads, even through
					' different JoinClause wrappers over the same JoinParameter, return the one
					' stored condition.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpresaNF_evtrnf) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.EmpresaNF_evtrnf)
					Else
						' Example: the first read adds a condition keyed "EmpresaNF_evtrnf" with
						' the SmallInt parameter @EmpresaNF_evtrnf, the Equal operand and the
						' fixed table name "EventoREINFNotaFiscalEntrada" rather than QuerySource.
						' A second read finds that key and returns the same condition.
						Dim JCond As JoinCondition = New JoinCondition(ColumnNames.EmpresaNF_evtrnf, Parameters.EmpresaNF_evtrnf, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINFNotaFiscalEntrada")
						Me._clause.AddJoinCondition(JCond)
						Return JCond
					End If
				End Get
			End Property

			Public ReadOnly Property NumNF_evtrnf() As JoinCondition

				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumNF_evtrnf) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.NumNF_evtrnf)
					Else
						Dim JCond As JoinCondition = New JoinCondition(ColumnNames.NumNF_evtrnf, Parameters.NumNF_evtrnf, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINFNotaFiscalEntrada")
						Me._clause.AddJoinCondition(JCond)
						Return JCond
					End If
				End Get
			End Property

			Public ReadOnly Property NumEvento_evtrnf() As JoinCondition

				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumEvento_evtrnf) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.NumEvento_evtrnf)
					Else
						Dim JCond As JoinCondition = New JoinCondition(ColumnNames.NumEvento_evtrnf, Parameters.NumEvento_evtrnf, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINFNotaFiscalEntrada")
						Me._clause.AddJoinCondition(JCond)
						Return JCond
					End If
				End Get
			End Property

			Public ReadOnly Property DataPagamento_evtrnf() As JoinCondition

				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataPagamento_evtrnf) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.DataPagamento_evtrnf)
					Else
						Dim JCond As JoinCondition = New JoinCondition(ColumnNames.DataPagamento_evtrnf, Parameters.DataPagamento_evtrnf, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINFNotaFiscalEntrada")
						Me._clause.AddJoinCondition(JCond)
						Return JCond
					End If
				End Get
			End Property

			Public ReadOnly Property Num_evtrnf() As JoinCondition

				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_evtrnf) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.Num_evtrnf)
					Else
						Dim JCond As JoinCondition = New JoinCondition(ColumnNames.Num_evtrnf, Parameters.Num_evtrnf, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINFNotaFiscalEntrada")
						Me._clause.AddJoinCondition(JCond)
						Return JCond
					End If
				End Get
			End Property

			Public ReadOnly Property ValTotalBruto_evtrnf() As JoinCondition

				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValTotalBruto_evtrnf) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.ValTotalBruto_evtrnf)
					Else
						Dim JCond As JoinCondition = New JoinCondition(ColumnNames.ValTotalBruto_evtrnf, Parameters.ValTotalBruto_evtrnf, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINFNotaFiscalEntrada")
						Me._clause.AddJoinCondition(JCond)
						Return JCond
					End If
				End Get
			End Property

			Public ReadOnly Property ValBaseCalculoINSS_evtrnf() As JoinCondition

				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValBaseCalculoINSS_evtrnf) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.ValBaseCalculoINSS_evtrnf)
					Else
						Dim JCond As JoinCondition = New JoinCondition(ColumnNames.ValBaseCalculoINSS_evtrnf, Parameters.ValBaseCalculoINSS_evtrnf, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINFNotaFiscalEntrada")
						Me._clause.AddJoinCondition(JCond)
						Return JCond
					End If
				End Get
			End Property

			Public ReadOnly Property ValINSS_evtrnf() As JoinCondition

				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValINSS_evtrnf) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.ValINSS_evtrnf)
					Else
						Dim JCond As JoinCondition = New JoinCondition(ColumnNames.ValINSS_evtrnf, Parameters.ValINSS_evtrnf, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINFNotaFiscalEntrada")
						Me._clause.AddJoinCondition(JCond)
						Return JCond
					End If
				End Get
			End Property

			Public ReadOnly Property ValBaseCalculoIR_evtrnf() As JoinCondition

				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValBaseCalculoIR_evtrnf) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.ValBaseCalculoIR_evtrnf)
					Else
						Dim JCond As JoinCondition = New JoinCondition(ColumnNames.ValBaseCalculoIR_evtrnf, Parameters.ValBaseCalculoIR_evtrnf, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINFNotaFiscalEntrada")
						Me._clause.AddJoinCondition(JCond)
						Return JCond
					End If
				End Get
			End Property

			Public ReadOnly Property ValIR_evtrnf() As JoinCondition

				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValIR_evtrnf) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.ValIR_evtrnf)
					Else
						Dim JCond As JoinCondition = New JoinCondition(ColumnNames.ValIR_evtrnf, Parameters.ValIR_evtrnf, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINFNotaFiscalEntrada")
						Me._clause.AddJoinCondition(JCond)
						Return JCond
					End If
				End Get
			End Property

			Public ReadOnly Property ValBaseCalculoPIS_evtrnf() As JoinCondition

				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValBaseCalculoPIS_evtrnf) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.ValBaseCalculoPIS_evtrnf)
					Else
						Dim JCond As JoinCondition = New JoinCondition(ColumnNames.ValBaseCalculoPIS_evtrnf, Parameters.ValBaseCalculoPIS_evtrnf, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINFNotaFiscalEntrada")
						Me._clause.AddJoinCondition(JCond)
						Return JCond
					End If
				End Get
			End Property

			Public ReadOnly Property ValPIS_evtrnf() As JoinCondition

				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValPIS_evtrnf) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.ValPIS_evtrnf)
					Else
						Dim JCond As JoinCondition = New JoinCondition(ColumnNames.ValPIS_evtrnf, Parameters.ValPIS_evtrnf, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINFNotaFiscalEntrada")
						Me._clause.AddJoinCondition(JCond)
						Return JCond
					End If
				End Get
			End Property

			Public ReadOnly Property ValBaseCalculoCOFINS_evtrnf() As JoinCondition

				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValBaseCalculoCOFINS_evtrnf) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.ValBaseCalculoCOFINS_evtrnf)
					Else
						Dim JCond As JoinCondition = New JoinCondition(ColumnNames.ValBaseCalculoCOFINS_evtrnf, Parameters.ValBaseCalculoCOFINS_evtrnf, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINFNotaFiscalEntrada")
						Me._clause.AddJoinCondition(JCond)
						Return JCond
					End If
				End Get
			End Property

			Public ReadOnly Property ValCOFINS_evtrnf() As JoinCondition

				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValCOFINS_evtrnf) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.ValCOFINS_evtrnf)
					Else
						Dim JCond As JoinCondition = New JoinCondition(ColumnNames.ValCOFINS_evtrnf, Parameters.ValCOFINS_evtrnf, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINFNotaFiscalEntrada")
						Me._clause.AddJoinCondition(JCond)
						Return JCond
					End If
				End Get
			End Property

			Public ReadOnly Property ValBaseCalculoCSLL_evtrnf() As JoinCondition

				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValBaseCalculoCSLL_evtrnf) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.ValBaseCalculoCSLL_evtrnf)
					Else
						Dim JCond As JoinCondition = New JoinCondition(ColumnNames.ValBaseCalculoCSLL_evtrnf, Parameters.ValBaseCalculoCSLL_evtrnf, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINFNotaFiscalEntrada")
						Me._clause.AddJoinCondition(JCond)
						Return JCond
					End If
				End Get
			End Property

			Public ReadOnly Property ValCSLL_evtrnf() As JoinCondition

				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValCSLL_evtrnf) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.ValCSLL_evtrnf)
					Else
						Dim JCond As JoinCondition = New JoinCondition(ColumnNames.ValCSLL_evtrnf, Parameters.ValCSLL_evtrnf, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINFNotaFiscalEntrada")
						Me._clause.AddJoinCondition(JCond)
						Return JCond
					End If
				End Get
			End Property

			Public ReadOnly Property ValBaseCalculoAgreg_evtrnf() As JoinCondition

				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValBaseCalculoAgreg_evtrnf) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.ValBaseCalculoAgreg_evtrnf)
					Else
						Dim JCond As JoinCondition = New JoinCondition(ColumnNames.ValBaseCalculoAgreg_evtrnf, Parameters.ValBaseCalculoAgreg_evtrnf, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINFNotaFiscalEntrada")
						Me._clause.AddJoinCondition(JCond)
						Return JCond
					End If
				End Get
			End Property

			Public ReadOnly Property ValAgreg_evtrnf() As JoinCondition

				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValAgreg_evtrnf) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.ValAgreg_evtrnf)
					Else
						Dim JCond As JoinCondition = New JoinCondition(ColumnNames.ValAgreg_evtrnf, Parameters.ValAgreg_evtrnf, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINFNotaFiscalEntrada")
						Me._clause.AddJoinCondition(JCond)
						Return JCond
					End If
				End Get
			End Property


			''' <summary>
			''' The shared JoinParameter whose dictionary every property checks and fills.
			''' </summary>
			Private _clause As JoinParameter
		End Class

		''' <summary>
		''' Per-wrapper cache, cleared only by ClearJoinConditions.
		''' </summary>
		Private _EmpresaNF_evtrnf_J As JoinCondition = Nothing
		Private _NumNF_evtrnf_J As JoinCondition = Nothing
		Private _NumEvento_evtrnf_J As JoinCondition = Nothing
		Private _DataPagamento_evtrnf_J As JoinCondition = Nothing
		Private _Num_evtrnf_J As JoinCondition = Nothing
		Private _ValTotalBruto_evtrnf_J As JoinCondition = Nothing
		Private _ValBaseCalculoINSS_evtrnf_J As JoinCondition = Nothing
		Private _ValINSS_evtrnf_J As JoinCondition = Nothing
		Private _ValBaseCalculoIR_evtrnf_J As JoinCondition = Nothing
		Private _ValIR_evtrnf_J As JoinCondition = Nothing
		Private _ValBaseCalculoPIS_evtrnf_J As JoinCondition = Nothing
		Private _ValPIS_evtrnf_J As JoinCondition = Nothing
		Private _ValBaseCalculoCOFINS_evtrnf_J As JoinCondition = Nothing
		Private _ValCOFINS_evtrnf_J As JoinCondition = Nothing
		Private _ValBaseCalculoCSLL_evtrnf_J As JoinCondition = Nothing
		Private _ValCSLL_evtrnf_J As JoinCondition = Nothing
		Private _ValBaseCalculoAgreg_evtrnf_J As JoinCondition = Nothing
		Private _ValAgreg_evtrnf_J As JoinCondition = Nothing

		''' <summary>
		''' Set once in the constructor, and every method and property acts on it.
		''' </summary>
		Private _joinparameter As JoinParameter
		''' <summary>
		''' Created on the first read of TearOff and kept for the life of the wrapper.
		''' </summary>
		Private _tearOff As TearOffJoinParameter

	End Class

	''' <summary>
	''' The join list that Joins hands to the query. Its only addition is an alias indexer that
	''' returns typed JoinClause wrappers over the stored JoinParameter objects.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Each lookup wraps the stored JoinParameter in a new JoinClause. An unknown alias returns
		''' Nothing, so the result must be checked before use.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Contains guards the base lookup, so an unknown alias yields Nothing instead of
				' reaching MyBase.Item.
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

	''' <summary>
	''' Nothing until Joins is first read. From then on SetJoins has been given this instance, and
	''' it is kept for the entity's life.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' The proxy is created and registered with the query only on first read. Later reads return
	''' the same list, so joins added through it stay attached to this entity's query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				' SetJoins runs before the proxy is returned, so joins the caller adds go into the
				' list the query already holds.
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	Private rz As EventoREINFNotaFiscalEntradaColumnNames
	''' <summary>
	''' Creates the COM name list on first call and returns the same instance afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As EventoREINFNotaFiscalEntradaColumnNames
		If rz Is Nothing Then _
			rz = New EventoREINFNotaFiscalEntradaColumnNames

		Return rz
	End Function
End Class
