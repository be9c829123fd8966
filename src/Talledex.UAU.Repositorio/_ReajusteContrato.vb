' Maps the ReajusteContrato table, keyed by Empresa_rc, Contrato_rc and Cod_rc, onto a
' SqlClientEntity with one typed property and one string property for each of its seven columns.
' The nested Where, Aggregate and Joins builders register filter, aggregate and join parameters on
' the base Query, which the base uses when it loads. The insert, update and delete commands are
' built from the Parameters class, and the delete and key lookup take their WHERE text from
' GetWherePrimaryKey. AddNew, Insert, Alter and Delete run the validation hooks and then hand a
' ReajusteContratoInfo to the base class, and GetInfoData copies the current row back into one.
#Region "Dependências"

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL

#End Region

''' <summary>
''' Left MustInherit, so callers work through a derived class. Every SQL string and builder below
''' takes the table name from QuerySource.
''' </summary>
Public MustInherit Class _ReajusteContrato
	Inherits SqlClientEntity

	''' <summary>
	''' QuerySource must be set here because LoadAll, LoadByPrimaryKey, the command builders and the
	''' where tear-offs all read it.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "ReajusteContrato"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Passes Nothing as the parameter list, since the statement has no placeholders. The table
	''' name goes in without brackets, unlike the other statements in this class.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parametros As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads at most the row with the given composite key and returns LoadFromSql's result. The
	''' arguments come in the same order GetPrimaryKeyFields lists the key columns: Cod_rc,
	''' Contrato_rc, Empresa_rc.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Cod_rc As Short, ByVal Contrato_rc As Integer, ByVal Empresa_rc As Short) As Boolean
		Dim parametros As ListDictionary = New ListDictionary()
		Dim condicao As String = ""
		parametros.Add(Parameters.Empresa_rc, Empresa_rc)
		parametros.Add(Parameters.Contrato_rc, Contrato_rc)
		parametros.Add(Parameters.Cod_rc, Cod_rc)
		' The text begins with whatever CriaDeclaracaoParametros builds from the three key
		' parameters, added in the order Empresa_rc, Contrato_rc, Cod_rc. Only then comes the
		' SELECT, so the statement and the parameter list are sent together.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & condicao
		' condicao is still empty when the previous line appends it, so the SQL ends with "WHERE
		' ". The key condition from GetWherePrimaryKey is what gets appended in the LoadFromSql
		' call.
		condicao = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql & condicao, parametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

#Region "Where Clause"

	''' <summary>
	''' Filter builder for one entity. Each named property adds its equality parameter to the
	''' entity's Query once and then hands back that same object. The TearOff properties add a new
	''' parameter on every access.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created lazily on first use. After that every named property builds its parameters
		''' through this one instance.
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
		''' The first access calls TearOff.Empresa_rc, which registers the parameter on the Query.
		''' Later accesses return the cached object without registering again, so reading
		''' Where.Empresa_rc twice still adds one filter. The six properties below follow the same
		''' pattern.
		''' </summary>
		Public ReadOnly Property Empresa_rc() As WhereParameter
			Get
				If _Empresa_rc_W Is Nothing Then
					_Empresa_rc_W = TearOff.Empresa_rc
				End If
				Return _Empresa_rc_W
			End Get
		End Property

		Public ReadOnly Property Contrato_rc() As WhereParameter
			Get
				If _Contrato_rc_W Is Nothing Then
					_Contrato_rc_W = TearOff.Contrato_rc
				End If
				Return _Contrato_rc_W
			End Get
		End Property

		Public ReadOnly Property Cod_rc() As WhereParameter
			Get
				If _Cod_rc_W Is Nothing Then
					_Cod_rc_W = TearOff.Cod_rc
				End If
				Return _Cod_rc_W
			End Get
		End Property

		Public ReadOnly Property Retro_rc() As WhereParameter
			Get
				If _Retro_rc_W Is Nothing Then
					_Retro_rc_W = TearOff.Retro_rc
				End If
				Return _Retro_rc_W
			End Get
		End Property

		Public ReadOnly Property Freq_rc() As WhereParameter
			Get
				If _Freq_rc_W Is Nothing Then
					_Freq_rc_W = TearOff.Freq_rc
				End If
				Return _Freq_rc_W
			End Get
		End Property

		Public ReadOnly Property DtCriacao_rc() As WhereParameter
			Get
				If _DtCriacao_rc_W Is Nothing Then
					_DtCriacao_rc_W = TearOff.DtCriacao_rc
				End If
				Return _DtCriacao_rc_W
			End Get
		End Property

		Public ReadOnly Property Quem_rc() As WhereParameter
			Get
				If _Quem_rc_W Is Nothing Then
					_Quem_rc_W = TearOff.Quem_rc
				End If
				Return _Quem_rc_W
			End Get
		End Property

		''' <summary>
		''' Cache of the parameter each named property has already registered. Nothing means the
		''' next access will create and register a new one.
		''' </summary>
		Private _Empresa_rc_W As WhereParameter = Nothing
		Private _Contrato_rc_W As WhereParameter = Nothing
		Private _Cod_rc_W As WhereParameter = Nothing
		Private _Retro_rc_W As WhereParameter = Nothing
		Private _Freq_rc_W As WhereParameter = Nothing
		Private _DtCriacao_rc_W As WhereParameter = Nothing
		Private _Quem_rc_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and the Query's where list together. The next access to a
		''' named property then registers a fresh parameter.
		''' </summary>
		Public Sub WhereClauseReset()
			' Where por Empresa_rc
			_Empresa_rc_W = Nothing
			' Where por Contrato_rc
			_Contrato_rc_W = Nothing
			' Where por Cod_rc
			_Cod_rc_W = Nothing
			' Where por Retro_rc
			_Retro_rc_W = Nothing
			' Where por Freq_rc
			_Freq_rc_W = Nothing
			' Where por DtCriacao_rc
			_DtCriacao_rc_W = Nothing
			' Where por Quem_rc
			_Quem_rc_W = Nothing
			' Without this flush, the Query would keep the old filters while the caches pointed at
			' nothing. The first property read after a reset would then add a second filter on the
			' same column.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Uncached factory. Each property read builds a new WhereParameter with Operand.Equal,
		''' adds it to the owning entity's Query under QuerySource, and returns it. Reading
		''' TearOff.Cod_rc twice therefore adds two conditions on Cod_rc.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' The parameter pairs the column name from ColumnNames with the typed ADO parameter
			''' from Parameters. Both come from this class, so the two stay matched when a column
			''' changes.
			''' </summary>
			Public ReadOnly Property Empresa_rc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_rc, Parameters.Empresa_rc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_rc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_rc, Parameters.Contrato_rc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cod_rc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_rc, Parameters.Cod_rc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Retro_rc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Retro_rc, Parameters.Retro_rc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Freq_rc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Freq_rc, Parameters.Freq_rc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtCriacao_rc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtCriacao_rc, Parameters.DtCriacao_rc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Quem_rc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Quem_rc, Parameters.Quem_rc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause As WhereClause
		End Class

	End Class

	''' <summary>
	''' Aggregate counterpart of WhereClause. Its named properties cache an AggregateParameter after
	''' the first registration, and its TearOff registers a new one on every read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first use and reused, like WhereClause.TearOff.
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
		''' The first read registers an aggregate on Empresa_rc through TearOff, and later reads
		''' return the same object. The other six properties behave the same way.
		''' </summary>
		Public ReadOnly Property Empresa_rc() As AggregateParameter
			Get
				If _Empresa_rc_W Is Nothing Then
					_Empresa_rc_W = TearOff.Empresa_rc
				End If
				Return _Empresa_rc_W
			End Get
		End Property

		Public ReadOnly Property Contrato_rc() As AggregateParameter
			Get
				If _Contrato_rc_W Is Nothing Then
					_Contrato_rc_W = TearOff.Contrato_rc
				End If
				Return _Contrato_rc_W
			End Get
		End Property

		Public ReadOnly Property Cod_rc() As AggregateParameter
			Get
				If _Cod_rc_W Is Nothing Then
					_Cod_rc_W = TearOff.Cod_rc
				End If
				Return _Cod_rc_W
			End Get
		End Property

		Public ReadOnly Property Retro_rc() As AggregateParameter
			Get
				If _Retro_rc_W Is Nothing Then
					_Retro_rc_W = TearOff.Retro_rc
				End If
				Return _Retro_rc_W
			End Get
		End Property

		Public ReadOnly Property Freq_rc() As AggregateParameter
			Get
				If _Freq_rc_W Is Nothing Then
					_Freq_rc_W = TearOff.Freq_rc
				End If
				Return _Freq_rc_W
			End Get
		End Property

		Public ReadOnly Property DtCriacao_rc() As AggregateParameter
			Get
				If _DtCriacao_rc_W Is Nothing Then
					_DtCriacao_rc_W = TearOff.DtCriacao_rc
				End If
				Return _DtCriacao_rc_W
			End Get
		End Property

		Public ReadOnly Property Quem_rc() As AggregateParameter
			Get
				If _Quem_rc_W Is Nothing Then
					_Quem_rc_W = TearOff.Quem_rc
				End If
				Return _Quem_rc_W
			End Get
		End Property

		Private _Empresa_rc_W As AggregateParameter = Nothing
		Private _Contrato_rc_W As AggregateParameter = Nothing
		Private _Cod_rc_W As AggregateParameter = Nothing
		Private _Retro_rc_W As AggregateParameter = Nothing
		Private _Freq_rc_W As AggregateParameter = Nothing
		Private _DtCriacao_rc_W As AggregateParameter = Nothing
		Private _Quem_rc_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the seven cached aggregates and then flushes the Query's aggregate list, so the
		''' two stay empty together.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Empresa_rc_W = Nothing
			_Contrato_rc_W = Nothing
			_Cod_rc_W = Nothing
			_Retro_rc_W = Nothing
			_Freq_rc_W = Nothing
			_DtCriacao_rc_W = Nothing
			_Quem_rc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

		''' <summary>
		''' Each property builds an AggregateParameter from the column name and typed parameter and
		''' adds it through AddAggregateParameter. Unlike the where tear-off, it passes no
		''' QuerySource.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' The local is named where, but it holds an AggregateParameter. Each read adds another
			''' aggregate to the Query.
			''' </summary>
			Public ReadOnly Property Empresa_rc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_rc, Parameters.Empresa_rc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_rc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_rc, Parameters.Contrato_rc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cod_rc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_rc, Parameters.Cod_rc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Retro_rc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Retro_rc, Parameters.Retro_rc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Freq_rc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Freq_rc, Parameters.Freq_rc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtCriacao_rc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtCriacao_rc, Parameters.DtCriacao_rc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Quem_rc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Quem_rc, Parameters.Quem_rc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
	End Class

	''' <summary>
	''' The WhereClause is created on first access and bound to this entity. Every filter read
	''' through it goes to this entity's Query.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Lazily created, like Where. AggregateClauseReset on this instance is the way to drop
	''' registered aggregates.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing

#End Region

#Region "Joins"

	''' <summary>
	''' Wraps one JoinParameter and reads and writes that parameter's JoinConditions directly, so
	''' conditions added here live on the JoinParameter rather than on the wrapper.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The tear-off gets the JoinParameter itself, not this clause. Conditions it creates are
		''' therefore visible to every JoinClause built over the same JoinParameter.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adds ColumnName to the result columns taken from the joined table. ClearResultColumn
		''' empties that list again.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' The dictionary and the seven cached fields are cleared together. Otherwise a named
		''' property could keep returning a condition that is no longer in JoinConditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_rc_J = Nothing
			_Contrato_rc_J = Nothing
			_Cod_rc_J = Nothing
			_Retro_rc_J = Nothing
			_Freq_rc_J = Nothing
			_DtCriacao_rc_J = Nothing
			_Quem_rc_J = Nothing
		End Sub

		''' <summary>
		''' Returns the join condition for ColumnParameter, creating it only when JoinConditions has
		''' no entry under the computed key. If the entry already exists, the Operand argument is
		''' ignored and the existing condition is returned unchanged.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condicao As JoinCondition
			Dim coluna As String
			' With no source clause, the key is the bare column name: @Contrato_rc becomes
			' Contrato_rc. With a source clause whose JoinedAlias is C, it becomes
			' [C].[Contrato_rc], so the same column joined from two aliases gets two distinct
			' entries.
			If FromJoinClause Is Nothing Then
				coluna = ColumnParameter.Name.Replace("@", "")
			Else
				coluna = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			' Looking the key up first makes repeated calls with the same column and source return
			' the same JoinCondition instead of adding a duplicate.
			If _joinparameter.JoinConditions.ContainsKey(coluna) Then
				condicao = _joinparameter.JoinConditions(coluna)
			Else
				condicao = New JoinCondition(coluna, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(condicao)
			End If
			Return condicao
		End Function

		''' <summary>
		''' Cached per JoinClause instance. JoinsProxy builds a new JoinClause on each indexer read,
		''' so the cache only helps while the caller keeps the same clause object; the tear-off's
		''' dictionary lookup prevents duplicates either way.
		''' </summary>
		Public ReadOnly Property Empresa_rc() As JoinCondition
			Get
				If _Empresa_rc_J Is Nothing Then
					_Empresa_rc_J = TearOff.Empresa_rc
				End If
				Return _Empresa_rc_J
			End Get
		End Property

		Public ReadOnly Property Contrato_rc() As JoinCondition
			Get
				If _Contrato_rc_J Is Nothing Then
					_Contrato_rc_J = TearOff.Contrato_rc
				End If
				Return _Contrato_rc_J
			End Get
		End Property

		Public ReadOnly Property Cod_rc() As JoinCondition
			Get
				If _Cod_rc_J Is Nothing Then
					_Cod_rc_J = TearOff.Cod_rc
				End If
				Return _Cod_rc_J
			End Get
		End Property

		Public ReadOnly Property Retro_rc() As JoinCondition
			Get
				If _Retro_rc_J Is Nothing Then
					_Retro_rc_J = TearOff.Retro_rc
				End If
				Return _Retro_rc_J
			End Get
		End Property

		Public ReadOnly Property Freq_rc() As JoinCondition
			Get
				If _Freq_rc_J Is Nothing Then
					_Freq_rc_J = TearOff.Freq_rc
				End If
				Return _Freq_rc_J
			End Get
		End Property

		Public ReadOnly Property DtCriacao_rc() As JoinCondition
			Get
				If _DtCriacao_rc_J Is Nothing Then
					_DtCriacao_rc_J = TearOff.DtCriacao_rc
				End If
				Return _DtCriacao_rc_J
			End Get
		End Property

		Public ReadOnly Property Quem_rc() As JoinCondition
			Get
				If _Quem_rc_J Is Nothing Then
					_Quem_rc_J = TearOff.Quem_rc
				End If
				Return _Quem_rc_J
			End Get
		End Property

		Private _Empresa_rc_J As JoinCondition = Nothing
		Private _Contrato_rc_J As JoinCondition = Nothing
		Private _Cod_rc_J As JoinCondition = Nothing
		Private _Retro_rc_J As JoinCondition = Nothing
		Private _Freq_rc_J As JoinCondition = Nothing
		Private _DtCriacao_rc_J As JoinCondition = Nothing
		Private _Quem_rc_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Get-or-create access to one join condition per column, keyed by the plain column name.
		''' Unlike the where and aggregate tear-offs, repeated reads here return the existing
		''' condition instead of adding another.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			''' <summary>
			''' A new condition uses Operand.Equal with "ReajusteContrato" as its last argument.
			''' Conditions made through AddJoinCondition pass Nothing there instead.
			''' </summary>
			Public ReadOnly Property Empresa_rc() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_rc) Then
						condicao = _clause.JoinConditions(ColumnNames.Empresa_rc)
					Else
						condicao = New JoinCondition(ColumnNames.Empresa_rc, Parameters.Empresa_rc, "", WhereParameter.Operand.Equal, False, Nothing, "ReajusteContrato")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Contrato_rc() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Contrato_rc) Then
						condicao = _clause.JoinConditions(ColumnNames.Contrato_rc)
					Else
						condicao = New JoinCondition(ColumnNames.Contrato_rc, Parameters.Contrato_rc, "", WhereParameter.Operand.Equal, False, Nothing, "ReajusteContrato")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Cod_rc() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Cod_rc) Then
						condicao = _clause.JoinConditions(ColumnNames.Cod_rc)
					Else
						condicao = New JoinCondition(ColumnNames.Cod_rc, Parameters.Cod_rc, "", WhereParameter.Operand.Equal, False, Nothing, "ReajusteContrato")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Retro_rc() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Retro_rc) Then
						condicao = _clause.JoinConditions(ColumnNames.Retro_rc)
					Else
						condicao = New JoinCondition(ColumnNames.Retro_rc, Parameters.Retro_rc, "", WhereParameter.Operand.Equal, False, Nothing, "ReajusteContrato")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Freq_rc() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Freq_rc) Then
						condicao = _clause.JoinConditions(ColumnNames.Freq_rc)
					Else
						condicao = New JoinCondition(ColumnNames.Freq_rc, Parameters.Freq_rc, "", WhereParameter.Operand.Equal, False, Nothing, "ReajusteContrato")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property DtCriacao_rc() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DtCriacao_rc) Then
						condicao = _clause.JoinConditions(ColumnNames.DtCriacao_rc)
					Else
						condicao = New JoinCondition(ColumnNames.DtCriacao_rc, Parameters.DtCriacao_rc, "", WhereParameter.Operand.Equal, False, Nothing, "ReajusteContrato")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Quem_rc() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Quem_rc) Then
						condicao = _clause.JoinConditions(ColumnNames.Quem_rc)
					Else
						condicao = New JoinCondition(ColumnNames.Quem_rc, Parameters.Quem_rc, "", WhereParameter.Operand.Equal, False, Nothing, "ReajusteContrato")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Private _clause As JoinParameter
		End Class

	End Class

	''' <summary>
	''' Collection of join parameters that hands callers JoinClause wrappers instead of raw
	''' JoinParameter entries.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an alias the list does not contain. For a known alias, every read
		''' wraps the stored JoinParameter in a new JoinClause.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				Dim clause As JoinClause
				If MyBase.Contains(JoinedAlias) Then
					clause = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					clause = Nothing
				End If
				Return clause
			End Get
		End Property

	End Class

	''' <summary>
	''' On first access the proxy is created and passed once to Query.SetJoins. Joins added to it
	''' later are then seen by the Query without another SetJoins call.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

#End Region

#Region "Fields"
	''' <summary>
	''' Field holders passed to getField by every typed property, one per column, declared in
	''' MyFields.
	''' </summary>
	Private fields As MyFields = New MyFields()
#End Region

#Region "Parameters"
	''' <summary>
	''' Factory for the ADO parameters of the seven columns. Parameter names are the column names
	''' prefixed with @, and the command builders strip that @ again to get column names.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters

		''' <summary>
		''' Each read calls CriaADODBAParameter again rather than returning a stored instance.
		''' GetInsertCommand and GetDeleteCommand append the results of separate reads to their
		''' commands.
		''' </summary>
		Public Shared ReadOnly Property Empresa_rc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_rc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Contrato_rc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_rc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Cod_rc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cod_rc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Retro_rc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Retro_rc", SqlDbType.TinyInt, 0)
			End Get
		End Property

		''' <summary>
		''' Freq_rc and Quem_rc are the only VarChar columns and carry sizes 5 and 8. The numeric
		''' and date parameters pass 0 as their size.
		''' </summary>
		Public Shared ReadOnly Property Freq_rc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Freq_rc", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property DtCriacao_rc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtCriacao_rc", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Quem_rc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Quem_rc", SqlDbType.VarChar, 8)
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' The constants are the column names used in IsColumnNull, SetColumnNull, the where and
	''' aggregate parameters, and the join-condition keys.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames

		Public Const Empresa_rc As String = "Empresa_rc"
		Public Const Contrato_rc As String = "Contrato_rc"
		Public Const Cod_rc As String = "Cod_rc"
		Public Const Retro_rc As String = "Retro_rc"
		Public Const Freq_rc As String = "Freq_rc"
		Public Const DtCriacao_rc As String = "DtCriacao_rc"
		Public Const Quem_rc As String = "Quem_rc"

	End Class
#End Region

#Region "Column Names COM"
	''' <summary>
	''' ComClass exposes these read-only instance properties to COM clients. Each one returns the
	''' matching ColumnNames constant, so both always give the same name.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> Public Class ReajusteContratoColumnNames
		Public ReadOnly Property Empresa_rc() As String
			Get
				Return ColumnNames.Empresa_rc
			End Get
		End Property

		Public ReadOnly Property Contrato_rc() As String
			Get
				Return ColumnNames.Contrato_rc
			End Get
		End Property

		Public ReadOnly Property Cod_rc() As String
			Get
				Return ColumnNames.Cod_rc
			End Get
		End Property

		Public ReadOnly Property Retro_rc() As String
			Get
				Return ColumnNames.Retro_rc
			End Get
		End Property

		Public ReadOnly Property Freq_rc() As String
			Get
				Return ColumnNames.Freq_rc
			End Get
		End Property

		Public ReadOnly Property DtCriacao_rc() As String
			Get
				Return ColumnNames.DtCriacao_rc
			End Get
		End Property

		Public ReadOnly Property Quem_rc() As String
			Get
				Return ColumnNames.Quem_rc
			End Get
		End Property

	End Class

	''' <summary>
	''' Holds the single instance that ColumnNamesCOM creates and then returns on every later call.
	''' </summary>
	Private anx As ReajusteContratoColumnNames

	''' <summary>
	''' Created on the first call and cached in anx, so each entity returns the same object every
	''' time.
	''' </summary>
	Public Function ColumnNamesCOM() As ReajusteContratoColumnNames
		If anx Is Nothing Then
			anx = New ReajusteContratoColumnNames
		End If

		Return anx

	End Function
#End Region

#Region "Properties"
	''' <summary>
	''' Typed accessor over the current row. The .NET types match the parameter types: Short for
	''' SmallInt, Integer for Int, Byte for TinyInt and Date for DateTime. A new column needs its
	''' Get and Set pair, its MyFields entry and its Parameters entry kept in step.
	''' </summary>
	Public Overridable Property Empresa_rc As Short
		Get
			Return MyBase.GetShort(MyBase.getField(fields.Empresa_rc, "Empresa_rc"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.getField(fields.Empresa_rc, "Empresa_rc"), Value)
		End Set
	End Property

	Public Overridable Property Contrato_rc As Integer
		Get
			Return MyBase.GetInteger(MyBase.getField(fields.Contrato_rc, "Contrato_rc"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.getField(fields.Contrato_rc, "Contrato_rc"), Value)
		End Set
	End Property

	Public Overridable Property Cod_rc As Short
		Get
			Return MyBase.GetShort(MyBase.getField(fields.Cod_rc, "Cod_rc"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.getField(fields.Cod_rc, "Cod_rc"), Value)
		End Set
	End Property

	Public Overridable Property Retro_rc As Byte
		Get
			Return MyBase.GetByte(MyBase.getField(fields.Retro_rc, "Retro_rc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.getField(fields.Retro_rc, "Retro_rc"), Value)
		End Set
	End Property

	Public Overridable Property Freq_rc As String
		Get
			Return MyBase.GetString(MyBase.getField(fields.Freq_rc, "Freq_rc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.getField(fields.Freq_rc, "Freq_rc"), Value)
		End Set
	End Property

	Public Overridable Property DtCriacao_rc As Date
		Get
			Return MyBase.GetDateTime(MyBase.getField(fields.DtCriacao_rc, "DtCriacao_rc"))
		End Get
		Set(ByVal Value As Date)
			MyBase.SetDateTime(MyBase.getField(fields.DtCriacao_rc, "DtCriacao_rc"), Value)
		End Set
	End Property

	Public Overridable Property Quem_rc As String
		Get
			Return MyBase.GetString(MyBase.getField(fields.Quem_rc, "Quem_rc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.getField(fields.Quem_rc, "Quem_rc"), Value)
		End Set
	End Property


	''' <summary>
	''' String view of the column. A null column reads as String.Empty, and writing an empty string
	''' stores null instead of a number.
	''' </summary>
	Public Overridable Property s_Empresa_rc() As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_rc) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.getField(fields.Empresa_rc, "Empresa_rc"))
			End If
		End Get
		Set(ByVal Value As String)
			' VB's = operator treats Nothing as an empty string, so assigning Nothing also nulls
			' the column. Any other text goes through SetShortAsString and is then stored through
			' the typed Empresa_rc setter. The s_ properties below follow the same rule for their
			' columns.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Empresa_rc)
			Else
				Me.Empresa_rc = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Contrato_rc() As String
		Get
			If Me.IsColumnNull(ColumnNames.Contrato_rc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.getField(fields.Contrato_rc, "Contrato_rc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Contrato_rc)
			Else
				Me.Contrato_rc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Cod_rc() As String
		Get
			If Me.IsColumnNull(ColumnNames.Cod_rc) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.getField(fields.Cod_rc, "Cod_rc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Cod_rc)
			Else
				Me.Cod_rc = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Retro_rc() As String
		Get
			If Me.IsColumnNull(ColumnNames.Retro_rc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.getField(fields.Retro_rc, "Retro_rc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Retro_rc)
			Else
				Me.Retro_rc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Freq_rc() As String
		Get
			If Me.IsColumnNull(ColumnNames.Freq_rc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.getField(fields.Freq_rc, "Freq_rc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Freq_rc)
			Else
				Me.Freq_rc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DtCriacao_rc() As String
		Get
			If Me.IsColumnNull(ColumnNames.DtCriacao_rc) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.getField(fields.DtCriacao_rc, "DtCriacao_rc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DtCriacao_rc)
			Else
				Me.DtCriacao_rc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Quem_rc() As String
		Get
			If Me.IsColumnNull(ColumnNames.Quem_rc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.getField(fields.Quem_rc, "Quem_rc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Quem_rc)
			Else
				Me.Quem_rc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property


	''' <summary>
	''' One UAUADODB.Field slot per column, passed to getField together with the column name by each
	''' typed property.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_rc As UAUADODB.Field
		Public Property Contrato_rc As UAUADODB.Field
		Public Property Cod_rc As UAUADODB.Field
		Public Property Retro_rc As UAUADODB.Field
		Public Property Freq_rc As UAUADODB.Field
		Public Property DtCriacao_rc As UAUADODB.Field
		Public Property Quem_rc As UAUADODB.Field

	End Class
#End Region

#Region "Commands"

	''' <summary>
	''' Builds a positional INSERT covering all seven columns, in the order CreateParameters appends
	''' them.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim campos As StringBuilder = New StringBuilder()
		Dim valores As StringBuilder = New StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' Each parameter name with the leading @ removed becomes a bracketed column, and each
		' parameter adds one ? placeholder. For example, @Freq_rc adds [Freq_rc], to campos and ?,
		' to valores.
		For Each param As UAUADODB.Parameter In cmd.Parameters
			campos.Append("[")
			campos.Append(param.Name.Replace("@", ""))
			campos.Append("],")
			valores.Append("?,")
		Next
		' ToString(0, Length - 1) drops the trailing comma. CreateParameters always appends seven
		' parameters, so both builders are non-empty, and the statement ends as VALUES
		' (?,?,?,?,?,?,?).
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, campos.ToString(0, campos.Length - 1), valores.ToString(0, valores.Length - 1))
		Return cmd
	End Function

	''' <summary>
	''' Uses the same seven parameters as the insert, and GetSQLUpdate produces the SQL text from
	''' that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Only the three key parameters are appended, in the order Empresa_rc, Contrato_rc, Cod_rc.
	''' Their declaration text comes before the DELETE, the same layout LoadByPrimaryKey uses for
	''' its SELECT.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Empresa_rc)
		cmd.Parameters.Append(Parameters.Contrato_rc)
		cmd.Parameters.Append(Parameters.Cod_rc)
		' Assigning the declarations replaces the command text, so the &= that follows must come
		' after this line.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' The append order sets the column order of the INSERT and the order of the ? placeholders, so
	''' it must stay aligned across every command that calls this method.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.Empresa_rc)
		cmd.Parameters.Append(Parameters.Contrato_rc)
		cmd.Parameters.Append(Parameters.Cod_rc)
		cmd.Parameters.Append(Parameters.Retro_rc)
		cmd.Parameters.Append(Parameters.Freq_rc)
		cmd.Parameters.Append(Parameters.DtCriacao_rc)
		cmd.Parameters.Append(Parameters.Quem_rc)
	End Sub

	''' <summary>
	''' Composite key in the order Cod_rc, Contrato_rc, Empresa_rc. The same three columns are the
	''' ones the delete command and LoadByPrimaryKey bind.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Cod_rc", "Contrato_rc", "Empresa_rc"}
	End Function

#End Region

#Region "Navegação"

	''' <summary>
	''' Moves to a zero-based row by rewinding and stepping forward, so each call costs Index steps.
	''' With RowCount 3, Index 2 makes two MoveNext calls and lands on the third row. Index 5 makes
	''' two calls and leaves the cursor on the last row. Index 0 or any negative value stays on the
	''' first row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		' With no rows loaded, any Index of 0 or more takes this branch: the loop runs from 0 to
		' -2, which makes no iterations, so only Rewind is called.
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

#End Region

#Region "Validações"

	''' <summary>
	''' Wraps ValidaDadosNotNull. AddNew, Insert and Alter all call this before they touch any row
	''' or the base class.
	''' </summary>
	Private Sub ValidaDados(ByVal objReajusteContratoInfo As ReajusteContratoInfo)
		Try
			ValidaDadosNotNull(objReajusteContratoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Called with the three key values at the start of both Delete overloads, before anything is
	''' removed.
	''' </summary>
	Private Sub ValidaDELETE(ByVal Cod_rc As Short, ByVal Contrato_rc As Integer, ByVal Empresa_rc As Short)
	End Sub

	''' <summary>
	''' Throws ExceptionValoresInvalidos carrying mensagem whenever mensagem is non-empty at the
	''' check. The catch rethrows with Throw, which keeps the original stack.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objReajusteContratoInfo As ReajusteContratoInfo)
		Dim mensagem As String = ""
		Try
			If mensagem <> "" Then
				Throw New ExceptionValoresInvalidos("", mensagem)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

#End Region

#Region "Manutenção"

	''' <summary>
	''' Fills a row from info. If the key already exists among the loaded rows, that row is
	''' overwritten; otherwise a new row is added. Either way, the three key columns are then always
	''' written.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objReajusteContratoInfo As ReajusteContratoInfo)
		Try
			ValidaDados(objReajusteContratoInfo)
			' FindByPrimaryKey is only attempted when rows are loaded. An EOF cursor after the
			' search means the key is absent, so a new row is added. A hit leaves the cursor on
			' the existing row, and the assignments below overwrite it.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objReajusteContratoInfo)
				If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' The key columns are copied without a null check, whatever info's null state is for
			' them.
			Me.Empresa_rc = objReajusteContratoInfo.Empresa_rc
			Me.Contrato_rc = objReajusteContratoInfo.Contrato_rc
			Me.Cod_rc = objReajusteContratoInfo.Cod_rc
			' The nullable columns mirror info's null state: a null Retro_rc in info becomes
			' SetColumnNull here instead of a copied default. Freq_rc, DtCriacao_rc and Quem_rc
			' follow the same rule.
			If objReajusteContratoInfo.IsColumnNull(objReajusteContratoInfo.ColumnNames().Retro_rc) Then
				MyBase.SetColumnNull(objReajusteContratoInfo.ColumnNames().Retro_rc)
			Else
				Me.Retro_rc = objReajusteContratoInfo.Retro_rc
			End If
			If objReajusteContratoInfo.IsColumnNull(objReajusteContratoInfo.ColumnNames().Freq_rc) Then
				MyBase.SetColumnNull(objReajusteContratoInfo.ColumnNames().Freq_rc)
			Else
				Me.Freq_rc = objReajusteContratoInfo.Freq_rc
			End If
			If objReajusteContratoInfo.IsColumnNull(objReajusteContratoInfo.ColumnNames().DtCriacao_rc) Then
				MyBase.SetColumnNull(objReajusteContratoInfo.ColumnNames().DtCriacao_rc)
			Else
				Me.DtCriacao_rc = objReajusteContratoInfo.DtCriacao_rc
			End If
			If objReajusteContratoInfo.IsColumnNull(objReajusteContratoInfo.ColumnNames().Quem_rc) Then
				MyBase.SetColumnNull(objReajusteContratoInfo.ColumnNames().Quem_rc)
			Else
				Me.Quem_rc = objReajusteContratoInfo.Quem_rc
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates and then passes info to the base Insert. Any exception from either step is
	''' rethrown unchanged.
	''' </summary>
	Public Overloads Sub Insert(ByVal objReajusteContratoInfo As ReajusteContratoInfo)
		Try
			ValidaDados(objReajusteContratoInfo)
			MyBase.Insert(objReajusteContratoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same validate-then-delegate path as Insert, through the base Alter.
	''' </summary>
	Public Overloads Sub Alter(ByVal objReajusteContratoInfo As ReajusteContratoInfo)
		Try
			ValidaDados(objReajusteContratoInfo)
			MyBase.Alter(objReajusteContratoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info object carrying only the three key values and sends it through the info
	''' overload. That overload therefore also removes the matching loaded row.
	''' </summary>
	Public Overloads Sub Delete(ByVal Cod_rc As Short, ByVal Contrato_rc As Integer, ByVal Empresa_rc As Short)
		Try
			ValidaDELETE(Cod_rc, Contrato_rc, Empresa_rc)
			Dim info As ReajusteContratoInfo = New ReajusteContratoInfo()
			info.Empresa_rc = Empresa_rc
			info.Contrato_rc = Contrato_rc
			info.Cod_rc = Cod_rc
			Delete(info)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base with info, then removes the same key from the rows loaded in this
	''' entity.
	''' </summary>
	Public Overloads Sub Delete(ByVal objReajusteContratoInfo As ReajusteContratoInfo)
		Try
			ValidaDELETE(objReajusteContratoInfo.Cod_rc, objReajusteContratoInfo.Contrato_rc, objReajusteContratoInfo.Empresa_rc)
			MyBase.Delete(objReajusteContratoInfo)
			' The local cleanup only runs when rows are loaded. The current position and filter
			' are stored first, because FindByPrimaryKey moves the cursor.
			If MyBase.RowCount <> 0 Then
				MyBase.ArmazenarPosicaoEFiltro()
				Dim info As ReajusteContratoInfo = New ReajusteContratoInfo()
				info.Empresa_rc = objReajusteContratoInfo.Empresa_rc
				info.Contrato_rc = objReajusteContratoInfo.Contrato_rc
				info.Cod_rc = objReajusteContratoInfo.Cod_rc
				MyBase.FindByPrimaryKey(info)
				' EOF after the search means the key is not among the loaded rows, and nothing is
				' removed. Otherwise the current row is deleted and AcceptChanges is called on it.
				If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				' Restores the position and filter stored before the search, on both the found and
				' the not-found path.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Snapshot of the current row as a new ReajusteContratoInfo; the entity keeps no reference to
	''' it.
	''' </summary>
	Public Function GetInfoData() As ReajusteContratoInfo
		Dim info As ReajusteContratoInfo = New ReajusteContratoInfo()
		' The fields are read only when there is a current row, that is, when the recordset is
		' at neither BOF nor EOF. Otherwise the returned info keeps only its default values.
		If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
			info.Empresa_rc = Me.Empresa_rc
			info.Contrato_rc = Me.Contrato_rc
			info.Cod_rc = Me.Cod_rc
			' Nullable columns are copied only when they are not null. A null Retro_rc therefore
			' leaves info.Retro_rc unset, while the key columns are always copied.
			If Not MyBase.IsColumnNull(ColumnNames.Retro_rc) Then
				info.Retro_rc = Me.Retro_rc
			End If
			If Not MyBase.IsColumnNull(ColumnNames.Freq_rc) Then
				info.Freq_rc = Me.Freq_rc
			End If
			If Not MyBase.IsColumnNull(ColumnNames.DtCriacao_rc) Then
				info.DtCriacao_rc = Me.DtCriacao_rc
			End If
			If Not MyBase.IsColumnNull(ColumnNames.Quem_rc) Then
				info.Quem_rc = Me.Quem_rc
			End If
		End If
		Return info
	End Function

#End Region

End Class
