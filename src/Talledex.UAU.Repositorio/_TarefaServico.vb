' Maps the TarefaServico table onto a recordset-backed entity built on SqlClientEntity, with typed
' and string-typed properties for its fifteen columns and a three-column key of Empresa_TarSer,
' Obra_TarSer and Num_TarSer. Reads go through LoadFromSql with SQL text built here. Writes use
' commands that the overridden Get...Command methods assemble from the Parameters factory, whose
' names with the leading @ removed double as column names. Where, Aggregate and Joins each lazily
' create a helper that registers conditions with the entity's Query object and caches them until
' the matching reset. The Info-based AddNew, Insert, Alter and Delete first check required string
' fields, then edit the loaded rows in place or hand the work to the base class.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Collections.Specialized
Imports UAUADODB

''' <summary>
''' MustInherit entity for the TarefaServico table. It holds the lazy query helpers, the command
''' builders the base class asks for, and one typed and one string property per column. Per-instance
''' state lives in fields, _whereClause, _aggregateClause, _joins and asj, so two instances never
''' share conditions or caches.
''' </summary>
Public MustInherit Class _TarefaServico
	Inherits SqlClientEntity

	''' <summary>
	''' One MyFields per entity instance. Each typed column property hands the matching slot to
	''' GetField together with the column name, so every column keeps its own Field slot.
	''' </summary>
	Private fields As New MyFields()

	Public Sub New()
		' QuerySource is the table name used everywhere below. LoadAll puts it in the SQL without
		' brackets. LoadByPrimaryKey, GetInsertCommand and GetDeleteCommand wrap it in brackets.
		' Every WHERE parameter is also registered under it. Changing it here retargets all of
		' these at once.
		Me.QuerySource = "TarefaServico"
	End Sub

	Public Overrides Sub AddNew()
		' Only forwards to the base class. The Info overload of AddNew calls MyBase.AddNew
		' directly, so logic added here would not run on that path.
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		' A Nothing parameter list tells LoadFromSql that the statement has no parameters to bind.
		Dim paramList As ListDictionary = Nothing
		' Loads every row of the table as a plain text command and returns whatever Boolean
		' LoadFromSql reports.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, paramList, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the row or rows matching the three key values. Values are bound by Parameter objects
	''' from the Parameters class, so the types and sizes declared there apply. Obra_TarSer, for
	''' example, is bound as VarChar of size 5.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_TarSer As Int16, ByVal Num_TarSer As Int32, ByVal Obra_TarSer As String) As Boolean
		Dim paramList As New ListDictionary()
		Dim sqlWhere As String = ""
		' Parameters are added in the order Empresa, Obra, Num, which is also the order
		' GetDeleteCommand and CreateParameters use.
		paramList.Add(Parameters.Empresa_TarSer, Empresa_TarSer)
		paramList.Add(Parameters.Obra_TarSer, Obra_TarSer)
		paramList.Add(Parameters.Num_TarSer, Num_TarSer)
		' The text CriaDeclaracaoParametros builds from the parameter list is placed in front of
		' the SELECT, so the final command is that text followed by the query.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
		' sqlWhere is still empty at this point, so the string ends with "WHERE ". The key
		' condition is appended only in the final concatenation on the Return line.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
		' The condition text comes from the base class's GetWherePrimaryKey, so the key columns it
		' names must line up with the three parameters added above.
		sqlWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql & sqlWhere, paramList, CommandTypeEnum.adCmdText)
	End Function

#Region "Where Clause"
	''' <summary>
	''' Builds WHERE conditions on the entity's Query in two ways. Column properties on this class
	''' register one condition per column and cache it. TearOff registers a fresh condition on every
	''' read, so the same column can carry several conditions.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' The TearOff helper is created on first read and reused for the life of this WhereClause.
		''' It keeps no per-column cache of its own.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Every getter here builds a new equality WhereParameter for its column and registers it
		''' with the entity's Query under QuerySource before returning it. Reading
		''' TearOff.Num_TarSer twice therefore adds two Num_TarSer conditions that can hold
		''' different values, for example a range built from two comparisons.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_TarSer() As WhereParameter
				Get
					' Equal is only the starting operand. The object returned is the one just
					' registered, so any change the caller makes to it is seen by the Query.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_TarSer, Parameters.Empresa_TarSer, WhereParameter.Operand.Equal)
					' The nested class reaches the private _entity of the enclosing WhereClause
					' through _clause. This works because Visual Basic lets nested types read
					' private members of their container.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_TarSer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_TarSer, Parameters.Obra_TarSer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_TarSer() As WhereParameter
				Get
					' Num_TarSer is the Int32 part of the key, bound through Parameters.Num_TarSer
					' as SqlDbType.Int.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_TarSer, Parameters.Num_TarSer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Serv_TarSer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Serv_TarSer, Parameters.Serv_TarSer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_TarSer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_TarSer, Parameters.Item_TarSer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Produto_TarSer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Produto_TarSer, Parameters.Produto_TarSer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_TarSer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_TarSer, Parameters.Contrato_TarSer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_TarSer() As WhereParameter
				Get
					' Qtde_TarSer binds through an adDouble parameter, so equality compares
					' floating-point values as the database holds them.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_TarSer, Parameters.Qtde_TarSer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValPreco_TarSer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValPreco_TarSer, Parameters.ValPreco_TarSer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotal_TarSer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValTotal_TarSer, Parameters.ValTotal_TarSer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Usrcad_TarSer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Usrcad_TarSer, Parameters.Usrcad_TarSer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_TarSer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_TarSer, Parameters.UsrAlt_TarSer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_TarSer() As WhereParameter
				Get
					' DataAlt_TarSer is a DateTime column, so an equality condition matches only
					' exact timestamps.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_TarSer, Parameters.DataAlt_TarSer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_TarSer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_TarSer, Parameters.Anexos_TarSer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesSind_TarSer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesSind_TarSer, Parameters.CodPesSind_TarSer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Back reference set by the constructor. It is the only path from a tear-off getter to
			''' the entity's Query and QuerySource.
			''' </summary>
			Private _clause As WhereClause
		End Class

		''' <summary>
		''' Cached path. The first read registers one condition through TearOff, and later reads
		''' return that same object without registering again. Reading Where.Empresa_TarSer twice
		''' therefore still leaves one Empresa_TarSer condition on the Query.
		''' </summary>
		Public ReadOnly Property Empresa_TarSer() As WhereParameter
			Get
				If _Empresa_TarSer_W Is Nothing Then
					_Empresa_TarSer_W = TearOff.Empresa_TarSer
				End If
				Return _Empresa_TarSer_W
			End Get
		End Property

		Public ReadOnly Property Obra_TarSer() As WhereParameter
			Get
				If _Obra_TarSer_W Is Nothing Then
					_Obra_TarSer_W = TearOff.Obra_TarSer
				End If
				Return _Obra_TarSer_W
			End Get
		End Property

		Public ReadOnly Property Num_TarSer() As WhereParameter
			Get
				If _Num_TarSer_W Is Nothing Then
					_Num_TarSer_W = TearOff.Num_TarSer
				End If
				Return _Num_TarSer_W
			End Get
		End Property

		''' <summary>
		''' Serv_TarSer, like the other cached properties, keeps its first WhereParameter until
		''' WhereClauseReset. Settings from an earlier query stay on it if the cache is not reset
		''' between queries.
		''' </summary>
		Public ReadOnly Property Serv_TarSer() As WhereParameter
			Get
				If _Serv_TarSer_W Is Nothing Then
					_Serv_TarSer_W = TearOff.Serv_TarSer
				End If
				Return _Serv_TarSer_W
			End Get
		End Property

		Public ReadOnly Property Item_TarSer() As WhereParameter
			Get
				If _Item_TarSer_W Is Nothing Then
					_Item_TarSer_W = TearOff.Item_TarSer
				End If
				Return _Item_TarSer_W
			End Get
		End Property

		Public ReadOnly Property Produto_TarSer() As WhereParameter
			Get
				If _Produto_TarSer_W Is Nothing Then
					_Produto_TarSer_W = TearOff.Produto_TarSer
				End If
				Return _Produto_TarSer_W
			End Get
		End Property

		Public ReadOnly Property Contrato_TarSer() As WhereParameter
			Get
				If _Contrato_TarSer_W Is Nothing Then
					_Contrato_TarSer_W = TearOff.Contrato_TarSer
				End If
				Return _Contrato_TarSer_W
			End Get
		End Property

		Public ReadOnly Property Qtde_TarSer() As WhereParameter
			Get
				If _Qtde_TarSer_W Is Nothing Then
					_Qtde_TarSer_W = TearOff.Qtde_TarSer
				End If
				Return _Qtde_TarSer_W
			End Get
		End Property

		Public ReadOnly Property ValPreco_TarSer() As WhereParameter
			Get
				If _ValPreco_TarSer_W Is Nothing Then
					_ValPreco_TarSer_W = TearOff.ValPreco_TarSer
				End If
				Return _ValPreco_TarSer_W
			End Get
		End Property

		Public ReadOnly Property ValTotal_TarSer() As WhereParameter
			Get
				If _ValTotal_TarSer_W Is Nothing Then
					_ValTotal_TarSer_W = TearOff.ValTotal_TarSer
				End If
				Return _ValTotal_TarSer_W
			End Get
		End Property

		Public ReadOnly Property Usrcad_TarSer() As WhereParameter
			Get
				If _Usrcad_TarSer_W Is Nothing Then
					_Usrcad_TarSer_W = TearOff.Usrcad_TarSer
				End If
				Return _Usrcad_TarSer_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_TarSer() As WhereParameter
			Get
				If _UsrAlt_TarSer_W Is Nothing Then
					_UsrAlt_TarSer_W = TearOff.UsrAlt_TarSer
				End If
				Return _UsrAlt_TarSer_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_TarSer() As WhereParameter
			Get
				If _DataAlt_TarSer_W Is Nothing Then
					_DataAlt_TarSer_W = TearOff.DataAlt_TarSer
				End If
				Return _DataAlt_TarSer_W
			End Get
		End Property

		Public ReadOnly Property Anexos_TarSer() As WhereParameter
			Get
				If _Anexos_TarSer_W Is Nothing Then
					_Anexos_TarSer_W = TearOff.Anexos_TarSer
				End If
				Return _Anexos_TarSer_W
			End Get
		End Property

		''' <summary>
		''' Last of the fifteen cached column properties. Each one follows the same
		''' check-then-create pattern against its own _..._W field.
		''' </summary>
		Public ReadOnly Property CodPesSind_TarSer() As WhereParameter
			Get
				If _CodPesSind_TarSer_W Is Nothing Then
					_CodPesSind_TarSer_W = TearOff.CodPesSind_TarSer
				End If
				Return _CodPesSind_TarSer_W
			End Get
		End Property

		''' <summary>
		''' Per-column caches for the cached properties. Nothing here means the column has no
		''' condition registered through this path since construction or the last reset.
		''' </summary>
		Private _Empresa_TarSer_W As WhereParameter = Nothing
		Private _Obra_TarSer_W As WhereParameter = Nothing
		Private _Num_TarSer_W As WhereParameter = Nothing
		Private _Serv_TarSer_W As WhereParameter = Nothing
		Private _Item_TarSer_W As WhereParameter = Nothing
		Private _Produto_TarSer_W As WhereParameter = Nothing
		Private _Contrato_TarSer_W As WhereParameter = Nothing
		Private _Qtde_TarSer_W As WhereParameter = Nothing
		Private _ValPreco_TarSer_W As WhereParameter = Nothing
		Private _ValTotal_TarSer_W As WhereParameter = Nothing
		Private _Usrcad_TarSer_W As WhereParameter = Nothing
		Private _UsrAlt_TarSer_W As WhereParameter = Nothing
		Private _DataAlt_TarSer_W As WhereParameter = Nothing
		Private _Anexos_TarSer_W As WhereParameter = Nothing
		Private _CodPesSind_TarSer_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cached condition and then flushes the Query's WHERE list, so the next read
		''' of a column property registers a new condition. Flushing the Query without clearing
		''' these fields would hand back cached objects that the Query no longer holds, which is why
		''' both steps live in one method.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_TarSer_W = Nothing
			_Obra_TarSer_W = Nothing
			_Num_TarSer_W = Nothing
			_Serv_TarSer_W = Nothing
			_Item_TarSer_W = Nothing
			_Produto_TarSer_W = Nothing
			_Contrato_TarSer_W = Nothing
			_Qtde_TarSer_W = Nothing
			_ValPreco_TarSer_W = Nothing
			_ValTotal_TarSer_W = Nothing
			_Usrcad_TarSer_W = Nothing
			_UsrAlt_TarSer_W = Nothing
			_DataAlt_TarSer_W = Nothing
			_Anexos_TarSer_W = Nothing
			_CodPesSind_TarSer_W = Nothing
			' The flush applies to the Query as a whole, so conditions added through TearOff are
			' dropped as well as the cached ones.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' Entity whose Query and QuerySource receive the conditions. The outer Where property
		''' passes Me, so it is the owning _TarefaServico.
		''' </summary>
		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' Created once per entity on first read. Its cached conditions therefore persist across loads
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
	''' Aggregate counterpart of WhereClause. Column properties register and cache one
	''' AggregateParameter per column, while TearOff registers a new one on every read. Unlike WHERE
	''' conditions, these are added without passing QuerySource.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first read and reused for the life of this AggregateClause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter

		''' <summary>
		''' Every getter here constructs an AggregateParameter from the column name and its
		''' Parameter and adds it to the Query before returning it, with no reuse between reads.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_TarSer() As AggregateParameter
				Get
					' Only the column and parameter are given. Any aggregate function or alias has
					' to be set on the returned object, which is the same instance the Query now
					' holds.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_TarSer, Parameters.Empresa_TarSer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_TarSer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_TarSer, Parameters.Obra_TarSer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_TarSer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_TarSer, Parameters.Num_TarSer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Serv_TarSer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Serv_TarSer, Parameters.Serv_TarSer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_TarSer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_TarSer, Parameters.Item_TarSer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Produto_TarSer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Produto_TarSer, Parameters.Produto_TarSer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_TarSer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_TarSer, Parameters.Contrato_TarSer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_TarSer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_TarSer, Parameters.Qtde_TarSer)
					' Qtde_TarSer is a Double column, one of the three numeric value columns along
					' with ValPreco_TarSer and ValTotal_TarSer.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValPreco_TarSer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValPreco_TarSer, Parameters.ValPreco_TarSer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotal_TarSer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValTotal_TarSer, Parameters.ValTotal_TarSer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Usrcad_TarSer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Usrcad_TarSer, Parameters.Usrcad_TarSer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_TarSer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_TarSer, Parameters.UsrAlt_TarSer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_TarSer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_TarSer, Parameters.DataAlt_TarSer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_TarSer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_TarSer, Parameters.Anexos_TarSer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesSind_TarSer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesSind_TarSer, Parameters.CodPesSind_TarSer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Back reference the tear-off getters use to reach the private _entity of the
			''' enclosing AggregateClause.
			''' </summary>
			Private _clause As AggregateClause
		End Class

		''' <summary>
		''' First read registers one aggregate for Empresa_TarSer, and later reads reuse it until
		''' AggregateClauseReset clears the cache.
		''' </summary>
		Public ReadOnly Property Empresa_TarSer() As AggregateParameter
			Get
				If _Empresa_TarSer_W Is Nothing Then
					_Empresa_TarSer_W = TearOff.Empresa_TarSer
				End If
				Return _Empresa_TarSer_W
			End Get
		End Property

		Public ReadOnly Property Obra_TarSer() As AggregateParameter
			Get
				If _Obra_TarSer_W Is Nothing Then
					_Obra_TarSer_W = TearOff.Obra_TarSer
				End If
				Return _Obra_TarSer_W
			End Get
		End Property

		Public ReadOnly Property Num_TarSer() As AggregateParameter
			Get
				If _Num_TarSer_W Is Nothing Then
					_Num_TarSer_W = TearOff.Num_TarSer
				End If
				Return _Num_TarSer_W
			End Get
		End Property

		Public ReadOnly Property Serv_TarSer() As AggregateParameter
			Get
				If _Serv_TarSer_W Is Nothing Then
					_Serv_TarSer_W = TearOff.Serv_TarSer
				End If
				Return _Serv_TarSer_W
			End Get
		End Property

		Public ReadOnly Property Item_TarSer() As AggregateParameter
			Get
				If _Item_TarSer_W Is Nothing Then
					_Item_TarSer_W = TearOff.Item_TarSer
				End If
				Return _Item_TarSer_W
			End Get
		End Property

		Public ReadOnly Property Produto_TarSer() As AggregateParameter
			Get
				If _Produto_TarSer_W Is Nothing Then
					_Produto_TarSer_W = TearOff.Produto_TarSer
				End If
				Return _Produto_TarSer_W
			End Get
		End Property

		Public ReadOnly Property Contrato_TarSer() As AggregateParameter
			Get
				If _Contrato_TarSer_W Is Nothing Then
					_Contrato_TarSer_W = TearOff.Contrato_TarSer
				End If
				Return _Contrato_TarSer_W
			End Get
		End Property

		Public ReadOnly Property Qtde_TarSer() As AggregateParameter
			Get
				If _Qtde_TarSer_W Is Nothing Then
					_Qtde_TarSer_W = TearOff.Qtde_TarSer
				End If
				Return _Qtde_TarSer_W
			End Get
		End Property

		Public ReadOnly Property ValPreco_TarSer() As AggregateParameter
			Get
				If _ValPreco_TarSer_W Is Nothing Then
					_ValPreco_TarSer_W = TearOff.ValPreco_TarSer
				End If
				Return _ValPreco_TarSer_W
			End Get
		End Property

		''' <summary>
		''' ValTotal_TarSer follows the same cached pattern. Reading it on both Aggregate and
		''' Aggregate.TearOff registers two aggregates on that column.
		''' </summary>
		Public ReadOnly Property ValTotal_TarSer() As AggregateParameter
			Get
				If _ValTotal_TarSer_W Is Nothing Then
					_ValTotal_TarSer_W = TearOff.ValTotal_TarSer
				End If
				Return _ValTotal_TarSer_W
			End Get
		End Property

		Public ReadOnly Property Usrcad_TarSer() As AggregateParameter
			Get
				If _Usrcad_TarSer_W Is Nothing Then
					_Usrcad_TarSer_W = TearOff.Usrcad_TarSer
				End If
				Return _Usrcad_TarSer_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_TarSer() As AggregateParameter
			Get
				If _UsrAlt_TarSer_W Is Nothing Then
					_UsrAlt_TarSer_W = TearOff.UsrAlt_TarSer
				End If
				Return _UsrAlt_TarSer_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_TarSer() As AggregateParameter
			Get
				If _DataAlt_TarSer_W Is Nothing Then
					_DataAlt_TarSer_W = TearOff.DataAlt_TarSer
				End If
				Return _DataAlt_TarSer_W
			End Get
		End Property

		Public ReadOnly Property Anexos_TarSer() As AggregateParameter
			Get
				If _Anexos_TarSer_W Is Nothing Then
					_Anexos_TarSer_W = TearOff.Anexos_TarSer
				End If
				Return _Anexos_TarSer_W
			End Get
		End Property

		Public ReadOnly Property CodPesSind_TarSer() As AggregateParameter
			Get
				If _CodPesSind_TarSer_W Is Nothing Then
					_CodPesSind_TarSer_W = TearOff.CodPesSind_TarSer
				End If
				Return _CodPesSind_TarSer_W
			End Get
		End Property

		''' <summary>
		''' Per-column aggregate caches. Nothing means no aggregate was registered for that column
		''' through the cached path since the last reset.
		''' </summary>
		Private _Empresa_TarSer_W As AggregateParameter = Nothing
		Private _Obra_TarSer_W As AggregateParameter = Nothing
		Private _Num_TarSer_W As AggregateParameter = Nothing
		Private _Serv_TarSer_W As AggregateParameter = Nothing
		Private _Item_TarSer_W As AggregateParameter = Nothing
		Private _Produto_TarSer_W As AggregateParameter = Nothing
		Private _Contrato_TarSer_W As AggregateParameter = Nothing
		Private _Qtde_TarSer_W As AggregateParameter = Nothing
		Private _ValPreco_TarSer_W As AggregateParameter = Nothing
		Private _ValTotal_TarSer_W As AggregateParameter = Nothing
		Private _Usrcad_TarSer_W As AggregateParameter = Nothing
		Private _UsrAlt_TarSer_W As AggregateParameter = Nothing
		Private _DataAlt_TarSer_W As AggregateParameter = Nothing
		Private _Anexos_TarSer_W As AggregateParameter = Nothing
		Private _CodPesSind_TarSer_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregates and flushes all aggregate parameters from the Query,
		''' keeping the cache and the Query's list consistent in the same way as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Empresa_TarSer_W = Nothing
			_Obra_TarSer_W = Nothing
			_Num_TarSer_W = Nothing
			_Serv_TarSer_W = Nothing
			_Item_TarSer_W = Nothing
			_Produto_TarSer_W = Nothing
			_Contrato_TarSer_W = Nothing
			_Qtde_TarSer_W = Nothing
			_ValPreco_TarSer_W = Nothing
			_ValTotal_TarSer_W = Nothing
			_Usrcad_TarSer_W = Nothing
			_UsrAlt_TarSer_W = Nothing
			_DataAlt_TarSer_W = Nothing
			_Anexos_TarSer_W = Nothing
			_CodPesSind_TarSer_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		''' <summary>
		''' Entity whose Query collects the aggregates. The Aggregate property passes Me.
		''' </summary>
		Private _entity As BusinessEntity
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

	''' <summary>
	''' Builds a positional INSERT for all fifteen columns. Columns and "?" placeholders are
	''' produced from the same parameter collection in one pass, so placeholder n always lines up
	''' with parameter n.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()
		Dim sqlColumns As New StringBuilder()
		Dim sqlParameters As New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText
		' CreateParameters fills the collection in its fixed order, and that order alone decides
		' the column list below.
		Me.CreateParameters(cmd)

		Dim param As Parameter
		For Each param In cmd.Parameters
			' The column name comes from the parameter name with the @ removed, so
			' "@Empresa_TarSer" becomes "[Empresa_TarSer],". Each parameter name in the Parameters
			' class must therefore equal the column name after an @.
			sqlColumns.Append("[" & param.Name.Replace("@", "") & "]" & ",")
			sqlParameters.Append("?" & ",")
		Next

		' ToString(0, Length - 1) drops the trailing comma from both lists. For two parameters
		' this would give "[Empresa_TarSer],[Obra_TarSer]" and "?,?". The command can therefore
		' never be built from an empty collection, and CreateParameters always adds fifteen
		' parameters.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource,
										sqlColumns.ToString(0, sqlColumns.Length - 1),
										sqlParameters.ToString(0, sqlParameters.Length - 1))
		Return cmd
	End Function

	''' <summary>
	''' Update binds the same fifteen parameters as Insert. The SET and WHERE text comes from
	''' GetSQLUpdate, which receives the collection so its text can follow the same parameter order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Delete binds only the three key parameters, in the order Empresa, Obra, Num, and filters by
	''' the base class's primary-key condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim sqlWhere As New StringBuilder()
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Empresa_TarSer)
		cmd.Parameters.Append(Parameters.Obra_TarSer)
		cmd.Parameters.Append(Parameters.Num_TarSer)
		' The parameter text is assigned first, and the DELETE statement is appended to it on the
		' next line, so the declarations come before the statement.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' Single source of the column order for Insert and Update, with the key columns first. A new
	''' column has to be added here, in Parameters, in ColumnNames and MyFields, and as a property
	''' for it to be written.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.Empresa_TarSer)
		cmd.Parameters.Append(Parameters.Obra_TarSer)
		cmd.Parameters.Append(Parameters.Num_TarSer)
		cmd.Parameters.Append(Parameters.Serv_TarSer)
		cmd.Parameters.Append(Parameters.Item_TarSer)
		cmd.Parameters.Append(Parameters.Produto_TarSer)
		cmd.Parameters.Append(Parameters.Contrato_TarSer)
		cmd.Parameters.Append(Parameters.Qtde_TarSer)
		cmd.Parameters.Append(Parameters.ValPreco_TarSer)
		cmd.Parameters.Append(Parameters.ValTotal_TarSer)
		cmd.Parameters.Append(Parameters.Usrcad_TarSer)
		cmd.Parameters.Append(Parameters.UsrAlt_TarSer)
		cmd.Parameters.Append(Parameters.DataAlt_TarSer)
		cmd.Parameters.Append(Parameters.Anexos_TarSer)
		cmd.Parameters.Append(Parameters.CodPesSind_TarSer)
	End Sub

	''' <summary>
	''' Names the three key columns, the same three that LoadByPrimaryKey, GetDeleteCommand and the
	''' Delete overloads take.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Empresa_TarSer", "Num_TarSer", "Obra_TarSer"}
	End Function

	''' <summary>
	''' Moves the cursor to a zero-based row by rewinding and calling MoveNext Index times. Index 0
	''' or any negative value stays on the first row. An Index equal to or above RowCount calls
	''' MoveNext RowCount - 1 times, which goes to the last row. Example: with 5 rows, Index 2
	''' gives the third row and Index 7 goes to the fifth.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		If (Index >= RowCount) Then
			Me.Rewind()
			' RowCount - 2 as the upper bound yields RowCount - 1 iterations. With one row the
			' loop body does not run and the cursor stays on that row.
			For i As Integer = 0 To RowCount - 2
				MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			For i As Integer = 0 To Index - 1
				MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' Created on first read and handed to Query.SetJoins only then. The Query and this property
	''' then share the same JoinsProxy list, and later reads return that instance without calling
	''' SetJoins again.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	''' <summary>
	''' Join list for this entity. It stays Nothing until Joins is first read.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Runs all checks made before a write. At present that is only the not-null check. The bare
	''' Throw rethrows the same exception with its original stack.
	''' </summary>
	Private Sub ValidaDados(ByVal objTarefaServicoInfo As TarefaServicoInfo)

		Try
			' Valida columns NOT NULL
			Call ValidaDadosNotNull(objTarefaServicoInfo)
		Catch
			Throw
		End Try

	End Sub

	''' <summary>
	''' Called by both Delete overloads with the three key values before any deletion takes place.
	''' </summary>
	Private Sub ValidaDELETE(ByVal Empresa_TarSer As Int16, ByVal Num_TarSer As Int32, ByVal Obra_TarSer As String)
	End Sub

	''' <summary>
	''' Collects the names of required string columns that are Nothing into one comma-terminated
	''' list and throws once. If Obra_TarSer and UsrAlt_TarSer are both Nothing, the message part is
	''' "Obra_TarSer,UsrAlt_TarSer,". Only these three reference-typed columns are checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objTarefaServicoInfo As TarefaServicoInfo)

		Dim strMsg As String = ""

		Try

			If objTarefaServicoInfo.Obra_TarSer Is Nothing Then
				strMsg = strMsg + "Obra_TarSer,"
			End If
			If objTarefaServicoInfo.Usrcad_TarSer Is Nothing Then
				strMsg = strMsg + "Usrcad_TarSer,"
			End If
			If objTarefaServicoInfo.UsrAlt_TarSer Is Nothing Then
				strMsg = strMsg + "UsrAlt_TarSer,"
			End If
			' An empty list means every checked column had a value, so the method returns without
			' throwing.
			If (Not (strMsg = "")) Then
				' The first argument is an empty string. The second carries the accumulated list
				' of column names.
				Throw New ExceptionValoresInvalidos("", strMsg)
			End If

		Catch
			Throw
		End Try
	End Sub

	''' <summary>
	''' Adds or updates a row in the loaded recordset from an Info object, without sending anything
	''' to the database here. If no rows are loaded it appends a new row. Otherwise it looks up the
	''' key, reuses the found row, or appends when nothing matches. All columns are then copied onto
	''' whichever row is current.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objTarefaServicoInfo As TarefaServicoInfo)

		Try

			'Chama a procedure da classe que Valida Dados
			Call ValidaDados(objTarefaServicoInfo)
			'Checar obrigatorios
			If Me.RowCount = 0 Then
				'Se a tabela estiver vazia adiciona diretamente
				MyBase.AddNew()
			Else
				'Verifica se o Registro Ja' existe
				'Se exister buscar  se não insere
				Me.FindByPrimaryKey(objTarefaServicoInfo)
				' EOF after FindByPrimaryKey means the key was not among the loaded rows.
				' Otherwise the cursor sits on the matching row, which is overwritten below.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
				'Faz a alteração no registro que já se encontra Posicionado
			End If

			' The three key values are written even when an existing row was found, where they
			' equal the values already there.
			Me.Empresa_TarSer = objTarefaServicoInfo.Empresa_TarSer
			Me.Obra_TarSer = objTarefaServicoInfo.Obra_TarSer
			Me.Num_TarSer = objTarefaServicoInfo.Num_TarSer
			' Nullable columns copy a null from the Info object as a null column rather than as a
			' default value. Serv_TarSer, Item_TarSer, Produto_TarSer, Contrato_TarSer,
			' DataAlt_TarSer, Anexos_TarSer and CodPesSind_TarSer are handled this way.
			If (objTarefaServicoInfo.IsColumnNull(objTarefaServicoInfo.ColumnNames().Serv_TarSer)) Then
				Me.SetColumnNull(objTarefaServicoInfo.ColumnNames().Serv_TarSer)
			Else
				Me.Serv_TarSer = objTarefaServicoInfo.Serv_TarSer
			End If
			If (objTarefaServicoInfo.IsColumnNull(objTarefaServicoInfo.ColumnNames().Item_TarSer)) Then
				Me.SetColumnNull(objTarefaServicoInfo.ColumnNames().Item_TarSer)
			Else
				Me.Item_TarSer = objTarefaServicoInfo.Item_TarSer
			End If
			If (objTarefaServicoInfo.IsColumnNull(objTarefaServicoInfo.ColumnNames().Produto_TarSer)) Then
				Me.SetColumnNull(objTarefaServicoInfo.ColumnNames().Produto_TarSer)
			Else
				Me.Produto_TarSer = objTarefaServicoInfo.Produto_TarSer
			End If
			If (objTarefaServicoInfo.IsColumnNull(objTarefaServicoInfo.ColumnNames().Contrato_TarSer)) Then
				Me.SetColumnNull(objTarefaServicoInfo.ColumnNames().Contrato_TarSer)
			Else
				Me.Contrato_TarSer = objTarefaServicoInfo.Contrato_TarSer
			End If
			' Qtde_TarSer, ValPreco_TarSer, ValTotal_TarSer and the two user columns are copied
			' without a null check. Usrcad_TarSer and UsrAlt_TarSer already passed the not-null
			' check in ValidaDados.
			Me.Qtde_TarSer = objTarefaServicoInfo.Qtde_TarSer
			Me.ValPreco_TarSer = objTarefaServicoInfo.ValPreco_TarSer
			Me.ValTotal_TarSer = objTarefaServicoInfo.ValTotal_TarSer
			Me.Usrcad_TarSer = objTarefaServicoInfo.Usrcad_TarSer
			Me.UsrAlt_TarSer = objTarefaServicoInfo.UsrAlt_TarSer
			If (objTarefaServicoInfo.IsColumnNull(objTarefaServicoInfo.ColumnNames().DataAlt_TarSer)) Then
				Me.SetColumnNull(objTarefaServicoInfo.ColumnNames().DataAlt_TarSer)
			Else
				Me.DataAlt_TarSer = objTarefaServicoInfo.DataAlt_TarSer
			End If
			If (objTarefaServicoInfo.IsColumnNull(objTarefaServicoInfo.ColumnNames().Anexos_TarSer)) Then
				Me.SetColumnNull(objTarefaServicoInfo.ColumnNames().Anexos_TarSer)
			Else
				Me.Anexos_TarSer = objTarefaServicoInfo.Anexos_TarSer
			End If
			If (objTarefaServicoInfo.IsColumnNull(objTarefaServicoInfo.ColumnNames().CodPesSind_TarSer)) Then
				Me.SetColumnNull(objTarefaServicoInfo.ColumnNames().CodPesSind_TarSer)
			Else
				Me.CodPesSind_TarSer = objTarefaServicoInfo.CodPesSind_TarSer
			End If

		Catch
			' Rethrows validation or recordset errors unchanged. A failure partway through the
			' copy leaves the columns already set on the current row as they are.
			Throw
		End Try
	End Sub

	''' <summary>
	''' Insert a newly row.
	''' </summary>
	Public Overloads Sub Insert(ByVal objTarefaServicoInfo As TarefaServicoInfo)

		' Validation runs before the base insert, so a missing required string stops the insert
		' before MyBase.Insert is called. The Info object is passed to the base class as its Info
		' base type.
		Try
			'Chama a procedure da classe que Valida Dados
			Call ValidaDados(objTarefaServicoInfo)
			'Checar obrigatorios
			MyBase.Insert(CType(objTarefaServicoInfo, Info))
		Catch
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates the Info object, then lets the base class apply it as an alteration to the stored
	''' row.
	''' </summary>
	Public Overloads Sub Alter(ByVal objTarefaServicoInfo As TarefaServicoInfo)

		Try

			'Chama a procedure da classe que Valida Dados
			Call ValidaDados(objTarefaServicoInfo)
			MyBase.Alter(CType(objTarefaServicoInfo, Info))

		Catch
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an Info object that carries only the three key values and hands it to the Info
	''' overload, so the other fields of that object stay at their defaults.
	''' </summary>
	Public Overloads Sub Delete(ByVal Empresa_TarSer As Int16, ByVal Num_TarSer As Int32, ByVal Obra_TarSer As String)

		Try

			'Chama a procedure da classe que valida dados para delete

			Call ValidaDELETE(Empresa_TarSer, Num_TarSer, Obra_TarSer)

			Dim objTarefaServicoInfoKey As New TarefaServicoInfo()
			objTarefaServicoInfoKey.Empresa_TarSer = Empresa_TarSer
			objTarefaServicoInfoKey.Obra_TarSer = Obra_TarSer
			objTarefaServicoInfoKey.Num_TarSer = Num_TarSer

			' This resolves to the Info overload of Delete below, not to a recursive call of this
			' method.
			Delete(objTarefaServicoInfoKey)
		Catch
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes the row through the base class, then removes it from the loaded recordset so the
	''' in-memory rows match. The local removal runs only when rows are loaded and the key is found
	''' among them.
	''' </summary>
	Public Overloads Sub Delete(ByVal objTarefaServicoInfo As TarefaServicoInfo)

		Dim obj As TarefaServico = New TarefaServico()

		Try

			'Chama a procedure da classe que valida dados para delete

			Call ValidaDELETE(objTarefaServicoInfo.Empresa_TarSer, objTarefaServicoInfo.Num_TarSer, objTarefaServicoInfo.Obra_TarSer)

			' Runs before the local removal, so an exception here leaves the loaded recordset
			' unchanged.
			MyBase.Delete(objTarefaServicoInfo)

			'Coloca essa linha depois do MyBase.Delete(objTarefaServicoInfo)
			If Me.RowCount() > 0 Then

				' Saves the cursor position and filter, because FindByPrimaryKey below can change
				' both. RestaurarPosicaoFiltro puts them back afterwards.
				ArmazenarPosicaoEFiltro()

				' A fresh key-only Info object is used for the lookup, so only the three key
				' fields take part in the search.
				Dim objTarefaServicoInfoKey As New TarefaServicoInfo()
				objTarefaServicoInfoKey.Empresa_TarSer = objTarefaServicoInfo.Empresa_TarSer
				objTarefaServicoInfoKey.Obra_TarSer = objTarefaServicoInfo.Obra_TarSer
				objTarefaServicoInfoKey.Num_TarSer = objTarefaServicoInfo.Num_TarSer

				'Posiciona no registro a ser Excluido
				Me.FindByPrimaryKey(objTarefaServicoInfoKey)

				' When the key is not among the loaded rows, nothing is removed locally, and
				' position and filter are still restored.
				If Not Me.DefaultView.EOF Then
					' Delete da linha posicionada
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					'Efetivar deleção
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				'Restaurar a posição  do Recordset  e Filtro Original
				RestaurarPosicaoFiltro()
			End If
		Catch
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new TarefaServicoInfo. Nullable columns that are null are not
	''' assigned, so they keep whatever default TarefaServicoInfo gives them.
	''' </summary>
	Public Function GetInfoData() As TarefaServicoInfo

		Dim objTarefaServicoInfo As New TarefaServicoInfo()

		' Fields are copied only when the cursor is at neither end. With no current row, EOF or
		' BOF is True, and an empty TarefaServicoInfo is returned.
		If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
			objTarefaServicoInfo.Empresa_TarSer = Me.Empresa_TarSer
			objTarefaServicoInfo.Obra_TarSer = Me.Obra_TarSer
			objTarefaServicoInfo.Num_TarSer = Me.Num_TarSer

			' The null check comes before the typed read, so a null Serv_TarSer is never read
			' through the typed getter.
			If Not Me.IsColumnNull("Serv_TarSer") Then
				objTarefaServicoInfo.Serv_TarSer = Me.Serv_TarSer
			End If

			If Not Me.IsColumnNull("Item_TarSer") Then
				objTarefaServicoInfo.Item_TarSer = Me.Item_TarSer
			End If

			If Not Me.IsColumnNull("Produto_TarSer") Then
				objTarefaServicoInfo.Produto_TarSer = Me.Produto_TarSer
			End If

			If Not Me.IsColumnNull("Contrato_TarSer") Then
				objTarefaServicoInfo.Contrato_TarSer = Me.Contrato_TarSer
			End If

			' These five columns are read without a null check, mirroring the direct copies in
			' AddNew.
			objTarefaServicoInfo.Qtde_TarSer = Me.Qtde_TarSer
			objTarefaServicoInfo.ValPreco_TarSer = Me.ValPreco_TarSer
			objTarefaServicoInfo.ValTotal_TarSer = Me.ValTotal_TarSer
			objTarefaServicoInfo.Usrcad_TarSer = Me.Usrcad_TarSer
			objTarefaServicoInfo.UsrAlt_TarSer = Me.UsrAlt_TarSer
			If Not Me.IsColumnNull("DataAlt_TarSer") Then
				objTarefaServicoInfo.DataAlt_TarSer = Me.DataAlt_TarSer
			End If

			If Not Me.IsColumnNull("Anexos_TarSer") Then
				objTarefaServicoInfo.Anexos_TarSer = Me.Anexos_TarSer
			End If

			If Not Me.IsColumnNull("CodPesSind_TarSer") Then
				objTarefaServicoInfo.CodPesSind_TarSer = Me.CodPesSind_TarSer
			End If

		End If
		Return objTarefaServicoInfo
	End Function

#Region "Parameters"
	''' <summary>
	''' Factory for the ADO parameters used in loads, commands, WHERE clauses, aggregates and joins.
	''' Each property calls CriaADODBAParameter when it is read rather than returning a stored
	''' field. Every name is the column name prefixed with @, which GetInsertCommand and
	''' AddJoinCondition rely on when they strip the @.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Empresa_TarSer As Parameter
			Get
				' Fixed-size types such as SmallInt, Int, DateTime and TinyInt pass 0 as the size
				' argument.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_TarSer", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_TarSer As Parameter
			Get
				' Obra_TarSer is declared as VarChar with size 5. It is a key column and is bound
				' with this declaration in LoadByPrimaryKey and GetDeleteCommand.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_TarSer", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Num_TarSer As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_TarSer", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Serv_TarSer As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Serv_TarSer", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Item_TarSer As Parameter
			Get
				' Item_TarSer is the widest text column, declared as VarChar with size 50.
				Return UAUADODBUtil.CriaADODBAParameter("@Item_TarSer", System.Data.SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property Produto_TarSer As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Produto_TarSer", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Contrato_TarSer As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_TarSer", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Qtde_TarSer As Parameter
			Get
				' The three Double columns use the ADO DataTypeEnum overload, which takes two
				' further arguments instead of a single size. Qtde_TarSer passes 18 and 6.
				Return UAUADODBUtil.CriaADODBAParameter("@Qtde_TarSer", UAUADODB.DataTypeEnum.adDouble, 18, CShort(6))
			End Get
		End Property

		Public Shared ReadOnly Property ValPreco_TarSer As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValPreco_TarSer", UAUADODB.DataTypeEnum.adDouble, 18, CShort(6))
			End Get
		End Property

		Public Shared ReadOnly Property ValTotal_TarSer As Parameter
			Get
				' ValTotal_TarSer passes 18 and 2, where Qtde_TarSer and ValPreco_TarSer pass 18
				' and 6.
				Return UAUADODBUtil.CriaADODBAParameter("@ValTotal_TarSer", UAUADODB.DataTypeEnum.adDouble, 18, CShort(2))
			End Get
		End Property

		Public Shared ReadOnly Property Usrcad_TarSer As Parameter
			Get
				' Usrcad_TarSer and UsrAlt_TarSer are declared as VarChar with size 8, and both
				' are required by ValidaDadosNotNull.
				Return UAUADODBUtil.CriaADODBAParameter("@Usrcad_TarSer", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_TarSer As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_TarSer", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_TarSer As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_TarSer", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_TarSer As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_TarSer", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodPesSind_TarSer As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPesSind_TarSer", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' Gives COM clients the column names as instance properties. ColumnNames holds the same values
	''' as constants but is marked ComVisible(False). Each value tag records the .NET type of the
	''' typed property for that column.
	''' </summary>
	<ComClass()> _
	Public Class TarefaServicoColumnNames

		''' <value>Int16</value>
		Public ReadOnly Property Empresa_TarSer As String
			Get
				' Returns the constant itself, so this class and ColumnNames cannot drift apart.
				Return ColumnNames.Empresa_TarSer
			End Get
		End Property

		''' <value>String</value>
		Public ReadOnly Property Obra_TarSer As String
			Get
				Return ColumnNames.Obra_TarSer
			End Get
		End Property

		''' <value>Int32</value>
		Public ReadOnly Property Num_TarSer As String
			Get
				Return ColumnNames.Num_TarSer
			End Get
		End Property

		''' <value>String</value>
		Public ReadOnly Property Serv_TarSer As String
			Get
				Return ColumnNames.Serv_TarSer
			End Get
		End Property

		''' <value>String</value>
		Public ReadOnly Property Item_TarSer As String
			Get
				Return ColumnNames.Item_TarSer
			End Get
		End Property

		''' <value>Int32</value>
		Public ReadOnly Property Produto_TarSer As String
			Get
				Return ColumnNames.Produto_TarSer
			End Get
		End Property

		''' <value>Int32</value>
		Public ReadOnly Property Contrato_TarSer As String
			Get
				Return ColumnNames.Contrato_TarSer
			End Get
		End Property

		''' <value>Double</value>
		Public ReadOnly Property Qtde_TarSer As String
			Get
				Return ColumnNames.Qtde_TarSer
			End Get
		End Property

		''' <value>Double</value>
		Public ReadOnly Property ValPreco_TarSer As String
			Get
				Return ColumnNames.ValPreco_TarSer
			End Get
		End Property

		''' <value>Double</value>
		Public ReadOnly Property ValTotal_TarSer As String
			Get
				Return ColumnNames.ValTotal_TarSer
			End Get
		End Property

		''' <value>String</value>
		Public ReadOnly Property Usrcad_TarSer As String
			Get
				Return ColumnNames.Usrcad_TarSer
			End Get
		End Property

		''' <value>String</value>
		Public ReadOnly Property UsrAlt_TarSer As String
			Get
				Return ColumnNames.UsrAlt_TarSer
			End Get
		End Property

		''' <value>DateTime</value>
		Public ReadOnly Property DataAlt_TarSer As String
			Get
				Return ColumnNames.DataAlt_TarSer
			End Get
		End Property

		''' <value>Byte</value>
		Public ReadOnly Property Anexos_TarSer As String
			Get
				Return ColumnNames.Anexos_TarSer
			End Get
		End Property

		''' <value>Int32</value>
		Public ReadOnly Property CodPesSind_TarSer As String
			Get
				Return ColumnNames.CodPesSind_TarSer
			End Get
		End Property
	End Class

	''' <summary>
	''' Column name constants used by the WHERE and aggregate parameters, by IsColumnNull and
	''' SetColumnNull, and by GetField. The join tear-offs use the same names as literal keys, so a
	''' change here must be matched there.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames

		Public Const Empresa_TarSer As String = "Empresa_TarSer"
		Public Const Obra_TarSer As String = "Obra_TarSer"
		Public Const Num_TarSer As String = "Num_TarSer"
		Public Const Serv_TarSer As String = "Serv_TarSer"
		Public Const Item_TarSer As String = "Item_TarSer"
		Public Const Produto_TarSer As String = "Produto_TarSer"
		Public Const Contrato_TarSer As String = "Contrato_TarSer"
		Public Const Qtde_TarSer As String = "Qtde_TarSer"
		Public Const ValPreco_TarSer As String = "ValPreco_TarSer"
		Public Const ValTotal_TarSer As String = "ValTotal_TarSer"
		Public Const Usrcad_TarSer As String = "Usrcad_TarSer"
		Public Const UsrAlt_TarSer As String = "UsrAlt_TarSer"
		Public Const DataAlt_TarSer As String = "DataAlt_TarSer"
		Public Const Anexos_TarSer As String = "Anexos_TarSer"
		Public Const CodPesSind_TarSer As String = "CodPesSind_TarSer"

	End Class
#End Region

	''' <summary>
	''' Cached COM-facing column-name object. It is created on the first call to ColumnNamesCOM and
	''' shared by later calls on this entity.
	''' </summary>
	Private asj As TarefaServicoColumnNames

	''' <summary>
	''' Returns one TarefaServicoColumnNames per entity, created on first call.
	''' </summary>
	Public Overloads Function ColumnNamesCOM() As TarefaServicoColumnNames
		If asj Is Nothing Then
			asj = New TarefaServicoColumnNames()
		End If

		Return asj
	End Function

	''' <summary>
	''' One Field slot per column. Each typed property passes its slot to GetField along with the
	''' column name, so this class must list every column that has a property.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_TarSer As Field
		Public Property Obra_TarSer As Field
		Public Property Num_TarSer As Field
		Public Property Serv_TarSer As Field
		Public Property Item_TarSer As Field
		Public Property Produto_TarSer As Field
		Public Property Contrato_TarSer As Field
		Public Property Qtde_TarSer As Field
		Public Property ValPreco_TarSer As Field
		Public Property ValTotal_TarSer As Field
		Public Property Usrcad_TarSer As Field
		Public Property UsrAlt_TarSer As Field
		Public Property DataAlt_TarSer As Field
		Public Property Anexos_TarSer As Field
		Public Property CodPesSind_TarSer As Field
	End Class

#Region "Properties"
	''' <summary>
	''' Reads and writes go through GetField on the column's slot and then through the base class's
	''' typed helpers, here the Int16 ones. There is no null check, so null handling is left to
	''' GetShort and SetShort.
	''' </summary>
	Public Overridable Property Empresa_TarSer As Int16
		Get
			Return GetShort(Me.GetField(fields.Empresa_TarSer, ColumnNames.Empresa_TarSer))
		End Get
		Set(ByVal value As Int16)
			SetShort(Me.GetField(fields.Empresa_TarSer, ColumnNames.Empresa_TarSer), value)
		End Set
	End Property

	''' <summary>
	''' Key column typed as String. Writing Nothing through this property is not checked here, but
	''' AddNew, Insert and Alter reject a Nothing Obra_TarSer through ValidaDadosNotNull.
	''' </summary>
	Public Overridable Property Obra_TarSer As String
		Get
			Return GetString(Me.GetField(fields.Obra_TarSer, ColumnNames.Obra_TarSer))
		End Get
		Set(ByVal value As String)
			SetString(Me.GetField(fields.Obra_TarSer, ColumnNames.Obra_TarSer), value)
		End Set
	End Property

	Public Overridable Property Num_TarSer As Int32
		Get
			Return GetInteger(Me.GetField(fields.Num_TarSer, ColumnNames.Num_TarSer))
		End Get
		Set(ByVal value As Int32)
			SetInteger(Me.GetField(fields.Num_TarSer, ColumnNames.Num_TarSer), value)
		End Set
	End Property

	Public Overridable Property Serv_TarSer As String
		Get
			Return GetString(Me.GetField(fields.Serv_TarSer, ColumnNames.Serv_TarSer))
		End Get
		Set(ByVal value As String)
			SetString(Me.GetField(fields.Serv_TarSer, ColumnNames.Serv_TarSer), value)
		End Set
	End Property

	Public Overridable Property Item_TarSer As String
		Get
			Return GetString(Me.GetField(fields.Item_TarSer, ColumnNames.Item_TarSer))
		End Get
		Set(ByVal value As String)
			SetString(Me.GetField(fields.Item_TarSer, ColumnNames.Item_TarSer), value)
		End Set
	End Property

	Public Overridable Property Produto_TarSer As Int32
		Get
			Return GetInteger(Me.GetField(fields.Produto_TarSer, ColumnNames.Produto_TarSer))
		End Get
		Set(ByVal value As Int32)
			SetInteger(Me.GetField(fields.Produto_TarSer, ColumnNames.Produto_TarSer), value)
		End Set
	End Property

	Public Overridable Property Contrato_TarSer As Int32
		Get
			Return GetInteger(Me.GetField(fields.Contrato_TarSer, ColumnNames.Contrato_TarSer))
		End Get
		Set(ByVal value As Int32)
			SetInteger(Me.GetField(fields.Contrato_TarSer, ColumnNames.Contrato_TarSer), value)
		End Set
	End Property

	''' <summary>
	''' Double accessor shared in form by Qtde_TarSer, ValPreco_TarSer and ValTotal_TarSer through
	''' GetDouble and SetDouble.
	''' </summary>
	Public Overridable Property Qtde_TarSer As Double
		Get
			Return GetDouble(Me.GetField(fields.Qtde_TarSer, ColumnNames.Qtde_TarSer))
		End Get
		Set(ByVal value As Double)
			SetDouble(Me.GetField(fields.Qtde_TarSer, ColumnNames.Qtde_TarSer), value)
		End Set
	End Property

	Public Overridable Property ValPreco_TarSer As Double
		Get
			Return GetDouble(Me.GetField(fields.ValPreco_TarSer, ColumnNames.ValPreco_TarSer))
		End Get
		Set(ByVal value As Double)
			SetDouble(Me.GetField(fields.ValPreco_TarSer, ColumnNames.ValPreco_TarSer), value)
		End Set
	End Property

	Public Overridable Property ValTotal_TarSer As Double
		Get
			Return GetDouble(Me.GetField(fields.ValTotal_TarSer, ColumnNames.ValTotal_TarSer))
		End Get
		Set(ByVal value As Double)
			SetDouble(Me.GetField(fields.ValTotal_TarSer, ColumnNames.ValTotal_TarSer), value)
		End Set
	End Property

	Public Overridable Property Usrcad_TarSer As String
		Get
			Return GetString(Me.GetField(fields.Usrcad_TarSer, ColumnNames.Usrcad_TarSer))
		End Get
		Set(ByVal value As String)
			SetString(Me.GetField(fields.Usrcad_TarSer, ColumnNames.Usrcad_TarSer), value)
		End Set
	End Property

	Public Overridable Property UsrAlt_TarSer As String
		Get
			Return GetString(Me.GetField(fields.UsrAlt_TarSer, ColumnNames.UsrAlt_TarSer))
		End Get
		Set(ByVal value As String)
			SetString(Me.GetField(fields.UsrAlt_TarSer, ColumnNames.UsrAlt_TarSer), value)
		End Set
	End Property

	''' <summary>
	''' DateTime accessor. Use s_DataAlt_TarSer or SetColumnNull to store a null, since the typed
	''' setter always passes a DateTime value.
	''' </summary>
	Public Overridable Property DataAlt_TarSer As DateTime
		Get
			Return GetDateTime(Me.GetField(fields.DataAlt_TarSer, ColumnNames.DataAlt_TarSer))
		End Get
		Set(ByVal value As DateTime)
			SetDateTime(Me.GetField(fields.DataAlt_TarSer, ColumnNames.DataAlt_TarSer), value)
		End Set
	End Property

	''' <summary>
	''' Byte accessor for Anexos_TarSer, which is bound as TinyInt in Parameters.
	''' </summary>
	Public Overridable Property Anexos_TarSer As Byte
		Get
			Return GetByte(Me.GetField(fields.Anexos_TarSer, ColumnNames.Anexos_TarSer))
		End Get
		Set(ByVal value As Byte)
			SetByte(Me.GetField(fields.Anexos_TarSer, ColumnNames.Anexos_TarSer), value)
		End Set
	End Property

	Public Overridable Property CodPesSind_TarSer As Int32
		Get
			Return GetInteger(Me.GetField(fields.CodPesSind_TarSer, ColumnNames.CodPesSind_TarSer))
		End Get
		Set(ByVal value As Int32)
			SetInteger(Me.GetField(fields.CodPesSind_TarSer, ColumnNames.CodPesSind_TarSer), value)
		End Set
	End Property

	''' <summary>
	''' String form of the column. A null column reads as "", and writing "" sets the column to
	''' null. Visual Basic's = treats Nothing as equal to "", so writing Nothing also nulls it. Any
	''' other text is converted by SetShortAsString and stored through the typed property. For
	''' example, "12" stores 12, and "" afterwards makes the column null.
	''' </summary>
	Public Overridable Property s_Empresa_TarSer As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_TarSer) Then
				Return String.Empty
			Else
				Return GetShortAsString(Me.GetField(fields.Empresa_TarSer, ColumnNames.Empresa_TarSer))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Empresa_TarSer)
			Else
				Me.Empresa_TarSer = SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Obra_TarSer is required by ValidaDadosNotNull, yet writing "" here still sets it to null.
	''' The rule is enforced only when an Info object is validated, not through this property.
	''' </summary>
	Public Overridable Property s_Obra_TarSer As String
		Get
			If Me.IsColumnNull(ColumnNames.Obra_TarSer) Then
				Return String.Empty
			Else
				Return GetStringAsString(Me.GetField(fields.Obra_TarSer, ColumnNames.Obra_TarSer))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Obra_TarSer)
			Else
				Me.Obra_TarSer = SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Num_TarSer As String
		Get
			If Me.IsColumnNull(ColumnNames.Num_TarSer) Then
				Return String.Empty
			Else
				Return GetIntegerAsString(Me.GetField(fields.Num_TarSer, ColumnNames.Num_TarSer))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Num_TarSer)
			Else
				Me.Num_TarSer = SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Serv_TarSer As String
		Get
			If Me.IsColumnNull(ColumnNames.Serv_TarSer) Then
				Return String.Empty
			Else
				Return GetStringAsString(Me.GetField(fields.Serv_TarSer, ColumnNames.Serv_TarSer))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Serv_TarSer)
			Else
				Me.Serv_TarSer = SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Item_TarSer As String
		Get
			If Me.IsColumnNull(ColumnNames.Item_TarSer) Then
				Return String.Empty
			Else
				Return GetStringAsString(Me.GetField(fields.Item_TarSer, ColumnNames.Item_TarSer))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Item_TarSer)
			Else
				Me.Item_TarSer = SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Produto_TarSer As String
		Get
			If Me.IsColumnNull(ColumnNames.Produto_TarSer) Then
				Return String.Empty
			Else
				Return GetIntegerAsString(Me.GetField(fields.Produto_TarSer, ColumnNames.Produto_TarSer))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Produto_TarSer)
			Else
				Me.Produto_TarSer = SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Contrato_TarSer As String
		Get
			If Me.IsColumnNull(ColumnNames.Contrato_TarSer) Then
				Return String.Empty
			Else
				Return GetIntegerAsString(Me.GetField(fields.Contrato_TarSer, ColumnNames.Contrato_TarSer))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Contrato_TarSer)
			Else
				Me.Contrato_TarSer = SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text written here is turned into a Double by SetDoubleAsString before it is stored, and
	''' reads go back through GetDoubleAsString, so the string returned need not match the text
	''' written.
	''' </summary>
	Public Overridable Property s_Qtde_TarSer As String
		Get
			If Me.IsColumnNull(ColumnNames.Qtde_TarSer) Then
				Return String.Empty
			Else
				Return GetDoubleAsString(Me.GetField(fields.Qtde_TarSer, ColumnNames.Qtde_TarSer))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Qtde_TarSer)
			Else
				Me.Qtde_TarSer = SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValPreco_TarSer As String
		Get
			If Me.IsColumnNull(ColumnNames.ValPreco_TarSer) Then
				Return String.Empty
			Else
				Return GetDoubleAsString(Me.GetField(fields.ValPreco_TarSer, ColumnNames.ValPreco_TarSer))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ValPreco_TarSer)
			Else
				Me.ValPreco_TarSer = SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValTotal_TarSer As String
		Get
			If Me.IsColumnNull(ColumnNames.ValTotal_TarSer) Then
				Return String.Empty
			Else
				Return GetDoubleAsString(Me.GetField(fields.ValTotal_TarSer, ColumnNames.ValTotal_TarSer))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ValTotal_TarSer)
			Else
				Me.ValTotal_TarSer = SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Usrcad_TarSer As String
		Get
			If Me.IsColumnNull(ColumnNames.Usrcad_TarSer) Then
				Return String.Empty
			Else
				Return GetStringAsString(Me.GetField(fields.Usrcad_TarSer, ColumnNames.Usrcad_TarSer))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Usrcad_TarSer)
			Else
				Me.Usrcad_TarSer = SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_TarSer As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrAlt_TarSer) Then
				Return String.Empty
			Else
				Return GetStringAsString(Me.GetField(fields.UsrAlt_TarSer, ColumnNames.UsrAlt_TarSer))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.UsrAlt_TarSer)
			Else
				Me.UsrAlt_TarSer = SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Dates pass through GetDateTimeAsString and SetDateTimeAsString, so the text format accepted
	''' and returned is the one those helpers use.
	''' </summary>
	Public Overridable Property s_DataAlt_TarSer As String
		Get
			If Me.IsColumnNull(ColumnNames.DataAlt_TarSer) Then
				Return String.Empty
			Else
				Return GetDateTimeAsString(Me.GetField(fields.DataAlt_TarSer, ColumnNames.DataAlt_TarSer))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataAlt_TarSer)
			Else
				Me.DataAlt_TarSer = SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexos_TarSer As String
		Get
			If Me.IsColumnNull(ColumnNames.Anexos_TarSer) Then
				Return String.Empty
			Else
				Return GetByteAsString(Me.GetField(fields.Anexos_TarSer, ColumnNames.Anexos_TarSer))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Anexos_TarSer)
			Else
				Me.Anexos_TarSer = SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Last of the string-form properties. All fifteen follow the same rule that an empty string
	''' stands for a null column.
	''' </summary>
	Public Overridable Property s_CodPesSind_TarSer As String
		Get
			If Me.IsColumnNull(ColumnNames.CodPesSind_TarSer) Then
				Return String.Empty
			Else
				Return GetIntegerAsString(Me.GetField(fields.CodPesSind_TarSer, ColumnNames.CodPesSind_TarSer))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodPesSind_TarSer)
			Else
				Me.CodPesSind_TarSer = SetIntegerAsString(value)
			End If
		End Set
	End Property

#End Region

#Region "JoinClause"
	''' <summary>
	''' Wraps one JoinParameter from the Joins list. It adds result columns from the joined table
	''' and builds join conditions, either by explicit key through AddJoinCondition or per column
	''' through TearOff and the cached column properties.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Adds a column from the joined table to the result set by handing the name to the wrapped
		''' JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Removes every result column previously added to the wrapped JoinParameter.
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the conditions dictionary and every cached condition field together, so a later
		''' column read creates and registers a new condition. Clearing only one side would leave
		''' the cache and the dictionary out of step.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_TarSer_J = Nothing
			Me._Obra_TarSer_J = Nothing
			Me._Num_TarSer_J = Nothing
			Me._Serv_TarSer_J = Nothing
			Me._Item_TarSer_J = Nothing
			Me._Produto_TarSer_J = Nothing
			Me._Contrato_TarSer_J = Nothing
			Me._Qtde_TarSer_J = Nothing
			Me._ValPreco_TarSer_J = Nothing
			Me._ValTotal_TarSer_J = Nothing
			Me._Usrcad_TarSer_J = Nothing
			Me._UsrAlt_TarSer_J = Nothing
			Me._DataAlt_TarSer_J = Nothing
			Me._Anexos_TarSer_J = Nothing
			Me._CodPesSind_TarSer_J = Nothing
		End Sub

		''' <summary>
		''' Returns the join condition for a column, creating it only when its key is not yet
		''' present. Repeated calls with the same key return the existing condition, and the Operand
		''' passed on those later calls is not applied to it.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim Key As String

			' Without a source clause, the key is the bare column name, for example "Num_TarSer".
			' With one whose alias is T1, it becomes "[T1].[Num_TarSer]". The bare form is the
			' same key the TearOff properties use, so both paths can return the same condition.
			If (FromJoinClause Is Nothing) Then
				Key = ColumnParameter.Name.Replace("@", "")
			Else
				Key = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & "." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			Dim condition As JoinCondition
			If Me._joinparameter.JoinConditions.ContainsKey(Key) Then
				condition = Me._joinparameter.JoinConditions(Key)
			Else
				' New conditions from this method pass Nothing as the last constructor argument.
				' The TearOff getters pass "TarefaServico" in that position instead.
				condition = New JoinCondition(Key, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(condition)
			End If

			Return condition
		End Function

		''' <summary>
		''' Created on first read and bound directly to the wrapped JoinParameter rather than to
		''' this JoinClause. Its lookups therefore work on the shared conditions dictionary.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Every getter here looks up its column name as a key in the JoinParameter's conditions.
		''' It returns the existing condition, or creates an equality condition, registers it and
		''' returns it. Unlike the WHERE tear-offs, repeated reads never add duplicates.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_TarSer() As JoinCondition
				Get
					' The key is the bare column name, so a condition added earlier by
					' AddJoinCondition without a source clause is found and returned here.
					If _clause.JoinConditions.ContainsKey("Empresa_TarSer") Then
						Return _clause.JoinConditions("Empresa_TarSer")
					Else
						' The last argument names this table, which AddJoinCondition leaves as
						' Nothing.
						Dim where As JoinCondition = New JoinCondition("Empresa_TarSer", Parameters.Empresa_TarSer, "", WhereParameter.Operand.Equal, False, Nothing, "TarefaServico")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Obra_TarSer() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Obra_TarSer") Then
						Return _clause.JoinConditions("Obra_TarSer")
					Else
						Dim where As JoinCondition = New JoinCondition("Obra_TarSer", Parameters.Obra_TarSer, "", WhereParameter.Operand.Equal, False, Nothing, "TarefaServico")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Num_TarSer() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Num_TarSer") Then
						Return _clause.JoinConditions("Num_TarSer")
					Else
						Dim where As JoinCondition = New JoinCondition("Num_TarSer", Parameters.Num_TarSer, "", WhereParameter.Operand.Equal, False, Nothing, "TarefaServico")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Serv_TarSer() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Serv_TarSer") Then
						Return _clause.JoinConditions("Serv_TarSer")
					Else
						Dim where As JoinCondition = New JoinCondition("Serv_TarSer", Parameters.Serv_TarSer, "", WhereParameter.Operand.Equal, False, Nothing, "TarefaServico")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Item_TarSer() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Item_TarSer") Then
						Return _clause.JoinConditions("Item_TarSer")
					Else
						Dim where As JoinCondition = New JoinCondition("Item_TarSer", Parameters.Item_TarSer, "", WhereParameter.Operand.Equal, False, Nothing, "TarefaServico")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Produto_TarSer() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Produto_TarSer") Then
						Return _clause.JoinConditions("Produto_TarSer")
					Else
						Dim where As JoinCondition = New JoinCondition("Produto_TarSer", Parameters.Produto_TarSer, "", WhereParameter.Operand.Equal, False, Nothing, "TarefaServico")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Contrato_TarSer() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Contrato_TarSer") Then
						Return _clause.JoinConditions("Contrato_TarSer")
					Else
						Dim where As JoinCondition = New JoinCondition("Contrato_TarSer", Parameters.Contrato_TarSer, "", WhereParameter.Operand.Equal, False, Nothing, "TarefaServico")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Qtde_TarSer() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Qtde_TarSer") Then
						Return _clause.JoinConditions("Qtde_TarSer")
					Else
						Dim where As JoinCondition = New JoinCondition("Qtde_TarSer", Parameters.Qtde_TarSer, "", WhereParameter.Operand.Equal, False, Nothing, "TarefaServico")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property ValPreco_TarSer() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ValPreco_TarSer") Then
						Return _clause.JoinConditions("ValPreco_TarSer")
					Else
						Dim where As JoinCondition = New JoinCondition("ValPreco_TarSer", Parameters.ValPreco_TarSer, "", WhereParameter.Operand.Equal, False, Nothing, "TarefaServico")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property ValTotal_TarSer() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ValTotal_TarSer") Then
						Return _clause.JoinConditions("ValTotal_TarSer")
					Else
						Dim where As JoinCondition = New JoinCondition("ValTotal_TarSer", Parameters.ValTotal_TarSer, "", WhereParameter.Operand.Equal, False, Nothing, "TarefaServico")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Usrcad_TarSer() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Usrcad_TarSer") Then
						Return _clause.JoinConditions("Usrcad_TarSer")
					Else
						Dim where As JoinCondition = New JoinCondition("Usrcad_TarSer", Parameters.Usrcad_TarSer, "", WhereParameter.Operand.Equal, False, Nothing, "TarefaServico")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property UsrAlt_TarSer() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("UsrAlt_TarSer") Then
						Return _clause.JoinConditions("UsrAlt_TarSer")
					Else
						Dim where As JoinCondition = New JoinCondition("UsrAlt_TarSer", Parameters.UsrAlt_TarSer, "", WhereParameter.Operand.Equal, False, Nothing, "TarefaServico")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property DataAlt_TarSer() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("DataAlt_TarSer") Then
						Return _clause.JoinConditions("DataAlt_TarSer")
					Else
						Dim where As JoinCondition = New JoinCondition("DataAlt_TarSer", Parameters.DataAlt_TarSer, "", WhereParameter.Operand.Equal, False, Nothing, "TarefaServico")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Anexos_TarSer() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Anexos_TarSer") Then
						Return _clause.JoinConditions("Anexos_TarSer")
					Else
						Dim where As JoinCondition = New JoinCondition("Anexos_TarSer", Parameters.Anexos_TarSer, "", WhereParameter.Operand.Equal, False, Nothing, "TarefaServico")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property CodPesSind_TarSer() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("CodPesSind_TarSer") Then
						Return _clause.JoinConditions("CodPesSind_TarSer")
					Else
						Dim where As JoinCondition = New JoinCondition("CodPesSind_TarSer", Parameters.CodPesSind_TarSer, "", WhereParameter.Operand.Equal, False, Nothing, "TarefaServico")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' The JoinParameter whose conditions these getters read and extend.
			''' </summary>
			Private _clause As JoinParameter
		End Class

		''' <summary>
		''' Caches the condition on this JoinClause instance. JoinsProxy returns a new JoinClause on
		''' each indexer call, so the cache lasts only as long as the caller keeps one instance. The
		''' dictionary lookup in TearOff still finds the same condition across instances.
		''' </summary>
		Public ReadOnly Property Empresa_TarSer() As JoinCondition
			Get
				If _Empresa_TarSer_J Is Nothing Then
					_Empresa_TarSer_J = TearOff.Empresa_TarSer
				End If
				Return _Empresa_TarSer_J
			End Get
		End Property

		Public ReadOnly Property Obra_TarSer() As JoinCondition
			Get
				If _Obra_TarSer_J Is Nothing Then
					_Obra_TarSer_J = TearOff.Obra_TarSer
				End If
				Return _Obra_TarSer_J
			End Get
		End Property

		Public ReadOnly Property Num_TarSer() As JoinCondition
			Get
				If _Num_TarSer_J Is Nothing Then
					_Num_TarSer_J = TearOff.Num_TarSer
				End If
				Return _Num_TarSer_J
			End Get
		End Property

		Public ReadOnly Property Serv_TarSer() As JoinCondition
			Get
				If _Serv_TarSer_J Is Nothing Then
					_Serv_TarSer_J = TearOff.Serv_TarSer
				End If
				Return _Serv_TarSer_J
			End Get
		End Property

		Public ReadOnly Property Item_TarSer() As JoinCondition
			Get
				If _Item_TarSer_J Is Nothing Then
					_Item_TarSer_J = TearOff.Item_TarSer
				End If
				Return _Item_TarSer_J
			End Get
		End Property

		Public ReadOnly Property Produto_TarSer() As JoinCondition
			Get
				If _Produto_TarSer_J Is Nothing Then
					_Produto_TarSer_J = TearOff.Produto_TarSer
				End If
				Return _Produto_TarSer_J
			End Get
		End Property

		Public ReadOnly Property Contrato_TarSer() As JoinCondition
			Get
				If _Contrato_TarSer_J Is Nothing Then
					_Contrato_TarSer_J = TearOff.Contrato_TarSer
				End If
				Return _Contrato_TarSer_J
			End Get
		End Property

		Public ReadOnly Property Qtde_TarSer() As JoinCondition
			Get
				If _Qtde_TarSer_J Is Nothing Then
					_Qtde_TarSer_J = TearOff.Qtde_TarSer
				End If
				Return _Qtde_TarSer_J
			End Get
		End Property

		Public ReadOnly Property ValPreco_TarSer() As JoinCondition
			Get
				If _ValPreco_TarSer_J Is Nothing Then
					_ValPreco_TarSer_J = TearOff.ValPreco_TarSer
				End If
				Return _ValPreco_TarSer_J
			End Get
		End Property

		Public ReadOnly Property ValTotal_TarSer() As JoinCondition
			Get
				If _ValTotal_TarSer_J Is Nothing Then
					_ValTotal_TarSer_J = TearOff.ValTotal_TarSer
				End If
				Return _ValTotal_TarSer_J
			End Get
		End Property

		Public ReadOnly Property Usrcad_TarSer() As JoinCondition
			Get
				If _Usrcad_TarSer_J Is Nothing Then
					_Usrcad_TarSer_J = TearOff.Usrcad_TarSer
				End If
				Return _Usrcad_TarSer_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_TarSer() As JoinCondition
			Get
				If _UsrAlt_TarSer_J Is Nothing Then
					_UsrAlt_TarSer_J = TearOff.UsrAlt_TarSer
				End If
				Return _UsrAlt_TarSer_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_TarSer() As JoinCondition
			Get
				If _DataAlt_TarSer_J Is Nothing Then
					_DataAlt_TarSer_J = TearOff.DataAlt_TarSer
				End If
				Return _DataAlt_TarSer_J
			End Get
		End Property

		Public ReadOnly Property Anexos_TarSer() As JoinCondition
			Get
				If _Anexos_TarSer_J Is Nothing Then
					_Anexos_TarSer_J = TearOff.Anexos_TarSer
				End If
				Return _Anexos_TarSer_J
			End Get
		End Property

		Public ReadOnly Property CodPesSind_TarSer() As JoinCondition
			Get
				If _CodPesSind_TarSer_J Is Nothing Then
					_CodPesSind_TarSer_J = TearOff.CodPesSind_TarSer
				End If
				Return _CodPesSind_TarSer_J
			End Get
		End Property

		''' <summary>
		''' Per-instance condition caches, cleared together by ClearJoinConditions.
		''' </summary>
		Private _Empresa_TarSer_J As JoinCondition = Nothing
		Private _Obra_TarSer_J As JoinCondition = Nothing
		Private _Num_TarSer_J As JoinCondition = Nothing
		Private _Serv_TarSer_J As JoinCondition = Nothing
		Private _Item_TarSer_J As JoinCondition = Nothing
		Private _Produto_TarSer_J As JoinCondition = Nothing
		Private _Contrato_TarSer_J As JoinCondition = Nothing
		Private _Qtde_TarSer_J As JoinCondition = Nothing
		Private _ValPreco_TarSer_J As JoinCondition = Nothing
		Private _ValTotal_TarSer_J As JoinCondition = Nothing
		Private _Usrcad_TarSer_J As JoinCondition = Nothing
		Private _UsrAlt_TarSer_J As JoinCondition = Nothing
		Private _DataAlt_TarSer_J As JoinCondition = Nothing
		Private _Anexos_TarSer_J As JoinCondition = Nothing
		Private _CodPesSind_TarSer_J As JoinCondition = Nothing

		''' <summary>
		''' Join parameter supplied by JoinsProxy from its list entry for the requested alias.
		''' </summary>
		Private _joinparameter As JoinParameter
	End Class

	''' <summary>
	''' The join list handed to Query.SetJoins by the Joins property. It adds an indexer by alias
	''' that returns JoinClause wrappers instead of raw JoinParameter entries.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Looks up a join by alias. An unknown alias returns Nothing, so callers must check before
		''' using the result.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' A new wrapper is built on every call around the stored JoinParameter.
					' Conditions persist in that parameter, but the cached fields and TearOff of
					' earlier wrappers are not carried over.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
#End Region
End Class
