' Maps rows of the NotasFiscaisEntObsLanc table onto typed properties of a SqlClientEntity, and
' builds the ADO commands that insert, update and delete those rows. The constructor sets
' QuerySource. QuerySource then names the table in every SQL string built here. LoadAll and
' LoadByPrimaryKey fill the entity, and the column properties read and write the current row
' through the base Get/Set helpers. The nested Where, Aggregate and Join builders all write into
' the base class's shared Query object; their per-column caches must be reset together with that
' Query. The Info-based methods run ValidaDados before each write, then keep the loaded rows in
' step with the database.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB

Public MustInherit Class _NotasFiscaisEntObsLanc
	Inherits SqlClientEntity

	#Region "Where Clause"
	''' <summary>
	''' Fluent where-builder bound to one entity. Each column property registers an equality
	''' WhereParameter on the entity's Query the first time it is read, then hands back that same
	''' object on later reads.
	''' </summary>
	<ComVisibleAttribute(false)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once per WhereClause and reused, so every cached column property below goes
		''' through the same tear-off instance.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		''' <summary>
		''' Unlike the cached properties of WhereClause, every read of a property here builds a new
		''' WhereParameter and adds it to the Query. Reading the same column twice therefore adds
		''' two conditions, for example two bounds on one column.
		''' </summary>
		<ComVisibleAttribute(false)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_nfeol() As WhereParameter
				Get
					' The parameter is paired with the column name, the matching ADO parameter
					' from Parameters and Operand.Equal. Callers can change the operand or value
					' on the returned object after it is registered.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_nfeol, Parameters.Empresa_nfeol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNfe_nfeol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumNfe_nfeol, Parameters.NumNfe_nfeol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_nfeol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_nfeol, Parameters.Num_nfeol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoTolf_nfeol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoTolf_nfeol, Parameters.CodigoTolf_nfeol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescrCompl_nfeol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DescrCompl_nfeol, Parameters.DescrCompl_nfeol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause As WhereClause
		End Class
		#End Region

		''' <summary>
		''' Reads after the first return the cached parameter, so Where.Empresa_nfeol used twice
		''' adds only one condition to the Query.
		''' </summary>
		Public ReadOnly Property Empresa_nfeol() As WhereParameter
			Get
				If _Empresa_nfeol_W Is Nothing Then
					_Empresa_nfeol_W = TearOff.Empresa_nfeol
				End If
				Return _Empresa_nfeol_W
			End Get
		End Property

		Public ReadOnly Property NumNfe_nfeol() As WhereParameter
			Get
				If _NumNfe_nfeol_W Is Nothing Then
					_NumNfe_nfeol_W = TearOff.NumNfe_nfeol
				End If
				Return _NumNfe_nfeol_W
			End Get
		End Property

		Public ReadOnly Property Num_nfeol() As WhereParameter
			Get
				If _Num_nfeol_W Is Nothing Then
					_Num_nfeol_W = TearOff.Num_nfeol
				End If
				Return _Num_nfeol_W
			End Get
		End Property

		Public ReadOnly Property CodigoTolf_nfeol() As WhereParameter
			Get
				If _CodigoTolf_nfeol_W Is Nothing Then
					_CodigoTolf_nfeol_W = TearOff.CodigoTolf_nfeol
				End If
				Return _CodigoTolf_nfeol_W
			End Get
		End Property

		Public ReadOnly Property DescrCompl_nfeol() As WhereParameter
			Get
				If _DescrCompl_nfeol_W Is Nothing Then
					_DescrCompl_nfeol_W = TearOff.DescrCompl_nfeol
				End If
				Return _DescrCompl_nfeol_W
			End Get
		End Property

		Private _Empresa_nfeol_W As WhereParameter = Nothing
		Private _NumNfe_nfeol_W As WhereParameter = Nothing
		Private _Num_nfeol_W As WhereParameter = Nothing
		Private _CodigoTolf_nfeol_W As WhereParameter = Nothing
		Private _DescrCompl_nfeol_W As WhereParameter = Nothing

		''' <summary>
		''' The cached fields and the Query's where list must be cleared together. If only the
		''' fields were cleared, the next read would add a second copy of a condition that is still
		''' in the Query.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_nfeol_W = Nothing
			_NumNfe_nfeol_W = Nothing
			_Num_nfeol_W = Nothing
			_CodigoTolf_nfeol_W = Nothing
			_DescrCompl_nfeol_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class
	#End Region

	#Region "Aggregate Clause"
	''' <summary>
	''' Same shape as WhereClause, but builds AggregateParameter objects and registers them through
	''' AddAggregateParameter on the shared Query.
	''' </summary>
	<ComVisibleAttribute(false)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<ComVisibleAttribute(false)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)

				Me._clause = clause

			End Sub

			''' <summary>
			''' A new AggregateParameter is added to the Query on every read, so repeated reads add
			''' repeated aggregates.
			''' </summary>
			Public ReadOnly Property Empresa_nfeol() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_nfeol, Parameters.Empresa_nfeol)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNfe_nfeol() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumNfe_nfeol, Parameters.NumNfe_nfeol)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_nfeol() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_nfeol, Parameters.Num_nfeol)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoTolf_nfeol() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoTolf_nfeol, Parameters.CodigoTolf_nfeol)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescrCompl_nfeol() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescrCompl_nfeol, Parameters.DescrCompl_nfeol)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause As AggregateClause
		End Class
		#End Region

		''' <summary>
		''' Caches the first tear-off result, so reading the property again does not add a second
		''' aggregate for the column.
		''' </summary>
		Public ReadOnly Property Empresa_nfeol() As AggregateParameter
			Get
				If _Empresa_nfeol_W Is Nothing Then
					_Empresa_nfeol_W = TearOff.Empresa_nfeol
				End If
				Return _Empresa_nfeol_W
			End Get
		End Property

		Public ReadOnly Property NumNfe_nfeol() As AggregateParameter
			Get
				If _NumNfe_nfeol_W Is Nothing Then
					_NumNfe_nfeol_W = TearOff.NumNfe_nfeol
				End If
				Return _NumNfe_nfeol_W
			End Get
		End Property

		Public ReadOnly Property Num_nfeol() As AggregateParameter
			Get
				If _Num_nfeol_W Is Nothing Then
					_Num_nfeol_W = TearOff.Num_nfeol
				End If
				Return _Num_nfeol_W
			End Get
		End Property

		Public ReadOnly Property CodigoTolf_nfeol() As AggregateParameter
			Get
				If _CodigoTolf_nfeol_W Is Nothing Then
					_CodigoTolf_nfeol_W = TearOff.CodigoTolf_nfeol
				End If
				Return _CodigoTolf_nfeol_W
			End Get
		End Property

		Public ReadOnly Property DescrCompl_nfeol() As AggregateParameter
			Get
				If _DescrCompl_nfeol_W Is Nothing Then
					_DescrCompl_nfeol_W = TearOff.DescrCompl_nfeol
				End If
				Return _DescrCompl_nfeol_W
			End Get
		End Property

		Private _Empresa_nfeol_W As AggregateParameter = Nothing
		Private _NumNfe_nfeol_W As AggregateParameter = Nothing
		Private _Num_nfeol_W As AggregateParameter = Nothing
		Private _CodigoTolf_nfeol_W As AggregateParameter = Nothing
		Private _DescrCompl_nfeol_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregates and flushes the Query's aggregate list, so later reads
		''' register fresh parameters.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Empresa_nfeol_W = Nothing
			_NumNfe_nfeol_W = Nothing
			_Num_nfeol_W = Nothing
			_CodigoTolf_nfeol_W = Nothing
			_DescrCompl_nfeol_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class
	#End Region

	#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter, the join to this table under some alias, and edits its
	''' JoinConditions dictionary. That dictionary is keyed by column text, so each key holds at
	''' most one condition.
	''' </summary>
	<ComVisibleAttribute(false)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Result columns are handed straight to the JoinParameter. Nothing here checks them
		''' against ColumnNames.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the dictionary and the cached condition fields together, so a later column read
		''' makes a new condition instead of returning one that is no longer in the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_nfeol_J = Nothing
			Me._NumNfe_nfeol_J = Nothing
			Me._Num_nfeol_J = Nothing
			Me._CodigoTolf_nfeol_J = Nothing
			Me._DescrCompl_nfeol_J = Nothing
		End Sub

		''' <summary>
		''' Returns the join condition stored under the key built from ColumnParameter, creating it
		''' if absent. When the key already exists, the stored condition is returned unchanged and
		''' the Operand argument is ignored.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim condition As JoinCondition
			Dim columnName As String

			' With no source clause the key is the parameter name without '@'. With one, it is
			' qualified by that clause's alias: Parameters.Num_nfeol under alias "n" gives
			' "[n].[Num_nfeol]".
			If FromJoinClause Is Nothing Then
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' The key lookup makes repeated calls for the same column and alias return one shared
			' condition instead of adding duplicates.
			If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
				condition = Me._joinparameter.JoinConditions(columnName)
			Else
				condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(condition)
			End If

			Return condition

		End Function

		#Region "JoinParameter TearOff's"
		''' <summary>
		''' Unlike the where and aggregate tear-offs, reads here are idempotent, because each
		''' property first looks for an existing condition under the bare column name.
		''' </summary>
		<ComVisibleAttribute(false)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_nfeol() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_nfeol) Then
						condition = Me._clause.JoinConditions(ColumnNames.Empresa_nfeol)
					Else
						' New conditions default to Operand.Equal and carry the table name as the
						' last argument, while AddJoinCondition above passes Nothing in that
						' position.
						condition = New JoinCondition(ColumnNames.Empresa_nfeol, Parameters.Empresa_nfeol, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntObsLanc")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property NumNfe_nfeol() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumNfe_nfeol) Then
						condition = Me._clause.JoinConditions(ColumnNames.NumNfe_nfeol)
					Else
						condition = New JoinCondition(ColumnNames.NumNfe_nfeol, Parameters.NumNfe_nfeol, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntObsLanc")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Num_nfeol() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_nfeol) Then
						condition = Me._clause.JoinConditions(ColumnNames.Num_nfeol)
					Else
						condition = New JoinCondition(ColumnNames.Num_nfeol, Parameters.Num_nfeol, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntObsLanc")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property CodigoTolf_nfeol() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodigoTolf_nfeol) Then
						condition = Me._clause.JoinConditions(ColumnNames.CodigoTolf_nfeol)
					Else
						condition = New JoinCondition(ColumnNames.CodigoTolf_nfeol, Parameters.CodigoTolf_nfeol, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntObsLanc")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property DescrCompl_nfeol() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DescrCompl_nfeol) Then
						condition = Me._clause.JoinConditions(ColumnNames.DescrCompl_nfeol)
					Else
						condition = New JoinCondition(ColumnNames.DescrCompl_nfeol, Parameters.DescrCompl_nfeol, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntObsLanc")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Private _clause As JoinParameter
		End Class
		#End Region

		''' <summary>
		''' Caches the condition per JoinClause instance. JoinsProxy builds a new JoinClause on each
		''' lookup, so the cache only lasts as long as the caller keeps that instance.
		''' </summary>
		Public ReadOnly Property Empresa_nfeol() As JoinCondition
			Get
				If _Empresa_nfeol_J Is Nothing Then
					_Empresa_nfeol_J = TearOff.Empresa_nfeol
				End If
				Return _Empresa_nfeol_J
			End Get
		End Property

		Public ReadOnly Property NumNfe_nfeol() As JoinCondition
			Get
				If _NumNfe_nfeol_J Is Nothing Then
					_NumNfe_nfeol_J = TearOff.NumNfe_nfeol
				End If
				Return _NumNfe_nfeol_J
			End Get
		End Property

		Public ReadOnly Property Num_nfeol() As JoinCondition
			Get
				If _Num_nfeol_J Is Nothing Then
					_Num_nfeol_J = TearOff.Num_nfeol
				End If
				Return _Num_nfeol_J
			End Get
		End Property

		Public ReadOnly Property CodigoTolf_nfeol() As JoinCondition
			Get
				If _CodigoTolf_nfeol_J Is Nothing Then
					_CodigoTolf_nfeol_J = TearOff.CodigoTolf_nfeol
				End If
				Return _CodigoTolf_nfeol_J
			End Get
		End Property

		Public ReadOnly Property DescrCompl_nfeol() As JoinCondition
			Get
				If _DescrCompl_nfeol_J Is Nothing Then
					_DescrCompl_nfeol_J = TearOff.DescrCompl_nfeol
				End If
				Return _DescrCompl_nfeol_J
			End Get
		End Property

		Private _Empresa_nfeol_J As JoinCondition = Nothing
		Private _NumNfe_nfeol_J As JoinCondition = Nothing
		Private _Num_nfeol_J As JoinCondition = Nothing
		Private _CodigoTolf_nfeol_J As JoinCondition = Nothing
		Private _DescrCompl_nfeol_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' Alias-indexed view of the joins list that the Joins property registers with the Query.
	''' </summary>
	<ComVisibleAttribute(false)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' Wraps the stored JoinParameter in a new JoinClause on each lookup. An
					' unknown alias yields Nothing, so callers must check the result before using
					' it.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
		End Property

	End Class
	#End Region

	#Region "Fields Collection Class"
	''' <summary>
	''' Holds one Field reference per column, all Nothing at first. The column properties pass these
	''' to MyBase.GetField together with the column name.
	''' </summary>
	Private Class MyFields

		Public Property Empresa_nfeol() As Field
			Get
				Return Me._Empresa_nfeol
			End Get
			Set(ByVal value As Field)
				Me._Empresa_nfeol = value
			End Set
		End Property
		Public Property NumNfe_nfeol() As Field
			Get
				Return Me._NumNfe_nfeol
			End Get
			Set(ByVal value As Field)
				Me._NumNfe_nfeol = value
			End Set
		End Property
		Public Property Num_nfeol() As Field
			Get
				Return Me._Num_nfeol
			End Get
			Set(ByVal value As Field)
				Me._Num_nfeol = value
			End Set
		End Property
		Public Property CodigoTolf_nfeol() As Field
			Get
				Return Me._CodigoTolf_nfeol
			End Get
			Set(ByVal value As Field)
				Me._CodigoTolf_nfeol = value
			End Set
		End Property
		Public Property DescrCompl_nfeol() As Field
			Get
				Return Me._DescrCompl_nfeol
			End Get
			Set(ByVal value As Field)
				Me._DescrCompl_nfeol = value
			End Set
		End Property
		Private _Empresa_nfeol As Field
		Private _NumNfe_nfeol As Field
		Private _Num_nfeol As Field
		Private _CodigoTolf_nfeol As Field
		Private _DescrCompl_nfeol As Field
	End Class

	#End Region

	#Region "ColumnNames Subclass"
	''' <summary>
	''' Column names as constants, used as keys for fields, where, aggregate and join conditions and
	''' for null checks.
	''' </summary>
	<ComVisibleAttribute(false)> _
	Public Class ColumnNames

		Public Const Empresa_nfeol As String = "Empresa_nfeol"
		Public Const NumNfe_nfeol As String = "NumNfe_nfeol"
		Public Const Num_nfeol As String = "Num_nfeol"
		Public Const CodigoTolf_nfeol As String = "CodigoTolf_nfeol"
		Public Const DescrCompl_nfeol As String = "DescrCompl_nfeol"

	End Class

	#End Region

	''' <summary>
	''' One field holder per entity instance. The Where, Aggregate and Joins builders stay Nothing
	''' until their properties are first read.
	''' </summary>
	Private fields As MyFields = New MyFields()
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

	#Region "Class Property Declarations"
	''' <summary>
	''' ADO parameter descriptions for each column. The factory is called on every read and nothing
	''' is cached here, so each caller appends the result it receives.
	''' </summary>
	<ComVisibleAttribute(false)> _
	Public Class Parameters

		Public Shared ReadOnly Property Empresa_nfeol() As Parameter
			Get
				' Numeric parameters pass 0 as the size argument. Only the two VarChar columns
				' give a length.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_nfeol", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumNfe_nfeol() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumNfe_nfeol", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Num_nfeol() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_nfeol", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property CodigoTolf_nfeol() As Parameter
			Get
				' CodigoTolf_nfeol is declared with length 6 and DescrCompl_nfeol with length 500.
				Return UAUADODBUtil.CriaADODBAParameter("@CodigoTolf_nfeol", SqlDbType.VarChar, 6)
			End Get
		End Property
		Public Shared ReadOnly Property DescrCompl_nfeol() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DescrCompl_nfeol", SqlDbType.VarChar, 500)
			End Get
		End Property

	End Class
	#End Region

	#Region "SqlClientEntity Methods"

	''' <summary>
	''' QuerySource serves as the table name in LoadAll, LoadByPrimaryKey and every generated
	''' command, and as the where source in WhereClause.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "NotasFiscaisEntObsLanc"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' No parameter list is needed because the statement has no placeholders, so Nothing is passed.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim listaParametros As ListDictionary = Nothing

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' The three arguments form the composite key in the order GetPrimaryKeyFields declares:
	''' Empresa_nfeol, NumNfe_nfeol, Num_nfeol.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_nfeol As Int16, ByVal NumNfe_nfeol As Int32, ByVal Num_nfeol As Int32) As Boolean

		Dim listaParametros As ListDictionary = New ListDictionary()

		Dim _WhereDeclaration As String = ""

		listaParametros.Add(Parameters.Empresa_nfeol, Empresa_nfeol)
		listaParametros.Add(Parameters.NumNfe_nfeol, NumNfe_nfeol)
		listaParametros.Add(Parameters.Num_nfeol, Num_nfeol)
		' The parameter declaration text built from listaParametros is placed in front of the
		' SELECT, in one command string.
		Dim _Sql As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)

		_Sql = _Sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & _WhereDeclaration

		' _WhereDeclaration is still empty when concatenated above. The key condition produced
		' here is appended only in the final call, after "WHERE ".
		_WhereDeclaration = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(_Sql + _WhereDeclaration, listaParametros, CommandTypeEnum.adCmdText)

	End Function
	#End Region

	#Region "Column Names"

	''' <summary>
	''' COM-visible wrapper that exposes the ColumnNames constants as instance properties.
	''' </summary>
	<ComClass()> _
	Public Class NotasFiscaisEntObsLancColumnNames

		Public ReadOnly Property Empresa_nfeol() As String
			Get
				Return ColumnNames.Empresa_nfeol
			End Get
		End Property
		Public ReadOnly Property NumNfe_nfeol() As String
			Get
				Return ColumnNames.NumNfe_nfeol
			End Get
		End Property
		Public ReadOnly Property Num_nfeol() As String
			Get
				Return ColumnNames.Num_nfeol
			End Get
		End Property
		Public ReadOnly Property CodigoTolf_nfeol() As String
			Get
				Return ColumnNames.CodigoTolf_nfeol
			End Get
		End Property
		Public ReadOnly Property DescrCompl_nfeol() As String
			Get
				Return ColumnNames.DescrCompl_nfeol
			End Get
		End Property

	End Class

	Public Function ColumnNamesCOM() As NotasFiscaisEntObsLancColumnNames
		' A Static local in an instance method lives per entity instance, so each entity creates
		' its wrapper once and returns that same object afterwards.
		Static columnNamesInstance As NotasFiscaisEntObsLancColumnNames
		If columnNamesInstance Is Nothing Then
			columnNamesInstance = New NotasFiscaisEntObsLancColumnNames()
		End If
		Return columnNamesInstance
	End Function
	#End Region

	#Region "Properties"
	''' <summary>
	''' Typed accessors for the current row. Each resolves the column's Field through GetField and
	''' converts through the base Get/Set helper for its type.
	''' </summary>
	Public Overridable Property Empresa_nfeol() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_nfeol, ColumnNames.Empresa_nfeol))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_nfeol, ColumnNames.Empresa_nfeol), Value)
		End Set
	End Property

	Public Overridable Property NumNfe_nfeol() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumNfe_nfeol, ColumnNames.NumNfe_nfeol))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumNfe_nfeol, ColumnNames.NumNfe_nfeol), Value)
		End Set
	End Property

	Public Overridable Property Num_nfeol() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_nfeol, ColumnNames.Num_nfeol))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Num_nfeol, ColumnNames.Num_nfeol), Value)
		End Set
	End Property

	Public Overridable Property CodigoTolf_nfeol() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodigoTolf_nfeol, ColumnNames.CodigoTolf_nfeol))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodigoTolf_nfeol, ColumnNames.CodigoTolf_nfeol), Value)
		End Set
	End Property

	Public Overridable Property DescrCompl_nfeol() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.DescrCompl_nfeol, ColumnNames.DescrCompl_nfeol))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.DescrCompl_nfeol, ColumnNames.DescrCompl_nfeol), Value)
		End Set
	End Property

	''' <summary>
	''' The s_ properties treat a null column and String.Empty as the same value. Reading a null
	''' column gives "", and assigning "" sets the column to null instead of parsing it.
	''' </summary>
	Public Overridable Property s_Empresa_nfeol() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_nfeol) Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_nfeol, ColumnNames.Empresa_nfeol))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_nfeol)
			Else
				' Any other text goes through SetShortAsString, and the result is assigned through
				' the typed Empresa_nfeol property.
				Empresa_nfeol = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumNfe_nfeol() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumNfe_nfeol) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumNfe_nfeol, ColumnNames.NumNfe_nfeol))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumNfe_nfeol)
			Else
				NumNfe_nfeol = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Num_nfeol() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_nfeol) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_nfeol, ColumnNames.Num_nfeol))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Num_nfeol)
			Else
				Num_nfeol = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodigoTolf_nfeol() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodigoTolf_nfeol) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.CodigoTolf_nfeol, ColumnNames.CodigoTolf_nfeol))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodigoTolf_nfeol)
			Else
				CodigoTolf_nfeol = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DescrCompl_nfeol() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DescrCompl_nfeol) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.DescrCompl_nfeol, ColumnNames.DescrCompl_nfeol))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DescrCompl_nfeol)
			Else
				DescrCompl_nfeol = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	#End Region

	#Region "Where Clause Property"
	''' <summary>
	''' Built on first read and kept, so every Where access shares one WhereClause and its
	''' per-column cache.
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

	#Region "Aggregate Clause Property"
	''' <summary>
	''' Built on first read and kept, in the same way as Where.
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

	#Region "QueryCommands"

	''' <summary>
	''' Builds "INSERT INTO [table] (cols) VALUES (?,...)" from the parameters that CreateParameters
	''' appends, so the column list and the placeholders always match in count and order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New Command
		Dim names As System.Text.StringBuilder = New System.Text.StringBuilder
		Dim values As System.Text.StringBuilder = New System.Text.StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)

		Dim p As Parameter
		For Each p In cmd.Parameters
			' Each parameter name loses its '@' and is bracketed, so "@Num_nfeol" becomes
			' "[Num_nfeol],". Each placeholder gets a trailing comma as well.
			names.Append("[" + p.Name.Replace("@", "") + "]" + ",")
			values.Append("?" + ",")

		Next

		' ToString(0, Length - 1) drops the final comma. With the five parameters this gives
		' "[Empresa_nfeol],...,[DescrCompl_nfeol]" and "?,?,?,?,?".
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, names.ToString(0, names.Length - 1), values.ToString(0, values.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' Binds all five column parameters and leaves the SET and WHERE text to GetSQLUpdate, which
	''' receives this command's parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New Command
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Binds only the three key parameters, in GetPrimaryKeyFields order. The declaration text
	''' built from them is placed in front of the DELETE statement.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim values As System.Text.StringBuilder = New System.Text.StringBuilder
		Dim cmd As Command = New Command
		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.Empresa_nfeol)
		cmd.Parameters.Append(Parameters.NumNfe_nfeol)
		cmd.Parameters.Append(Parameters.Num_nfeol)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "]" +
						" WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' Appends all columns in one fixed order. GetInsertCommand relies on this order to line up
	''' column names with placeholders.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.Empresa_nfeol)
		cmd.Parameters.Append(Parameters.NumNfe_nfeol)
		cmd.Parameters.Append(Parameters.Num_nfeol)
		cmd.Parameters.Append(Parameters.CodigoTolf_nfeol)
		cmd.Parameters.Append(Parameters.DescrCompl_nfeol)

	End Sub

	''' <summary>
	''' Composite key of three columns. The base class uses this list, for example when it builds
	''' the key conditions through GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Dim pk(2) As String
		pk(0) = ColumnNames.Empresa_nfeol
		pk(1) = ColumnNames.NumNfe_nfeol
		pk(2) = ColumnNames.Num_nfeol
		Return pk
	End Function

	Public Sub Item(ByVal Index As Integer)
		' An Index at or past RowCount steps RowCount - 1 times from the first row, which leaves
		' the cursor on the last row.
		If Index >= Me.RowCount Then
			Me.Rewind()

			For i = 0 To RowCount - 2
				Me.MoveNext()
			Next
			Return
		End If

		' Zero and negative indexes both leave the cursor on the first row.
		If Index <= 0 Then

			Me.Rewind()
			Return
		End If

		' Otherwise the cursor steps Index times from the first row. For example, Index 2 moves
		' twice and lands on the third row.
		Me.Rewind()

		For i = 0 To Index - 1
			Me.MoveNext()
		Next

	End Sub

	#End Region

	#Region "JoinStatements"

	'***
	' Work Joins Property
	'***
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is created and handed to Query.SetJoins only once, so joins added later
			' through it reach the same Query.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	#End Region

#Region " Regras de Validação para a Tabela [NotasFiscaisEntObsLanc] "

	#Region " Métodos Privados "

	''' <summary>
	''' Single entry point for the checks run before AddNew, Insert and Alter. Exceptions pass
	''' through unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objNotasFiscaisEntObsLancInfo As NotasFiscaisEntObsLancInfo)

		Try

			ValidaDadosNotNull(objNotasFiscaisEntObsLancInfo)

		Catch ex As Exception

			Throw

		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal Empresa_nfeol As Int16, ByVal NumNfe_nfeol As Int32, ByVal Num_nfeol As Int32)

	End Sub

	''' <summary>
	''' Collects the names of required fields that are Nothing into a comma-terminated list and
	''' throws ExceptionValoresInvalidos if the list is not empty. CodigoTolf_nfeol is the only
	''' field checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objNotasFiscaisEntObsLancInfo As NotasFiscaisEntObsLancInfo)

		Dim campos As String = ""

		Try

			If objNotasFiscaisEntObsLancInfo.CodigoTolf_nfeol Is Nothing Then

				' A missing value leaves campos as "CodigoTolf_nfeol,", trailing comma included,
				' and that text is passed to the exception.
				campos += "CodigoTolf_nfeol,"

			End If

			If campos <> "" Then
				Throw New ExceptionValoresInvalidos("", campos)
			End If

		Catch ex As Exception

			Throw

		End Try

	End Sub

	#End Region

	#Region " Métodos Sobrecarregados "

	''' <summary>
	''' Adiciona um registro a entidade [NotasFiscaisEntObsLanc]
	''' </summary>
	''' <param name="objNotasFiscaisEntObsLancInfo"></param>
	Public Overloads Sub AddNew(ByVal objNotasFiscaisEntObsLancInfo As NotasFiscaisEntObsLancInfo)

		Try

			ValidaDados(objNotasFiscaisEntObsLancInfo)

			' When rows are loaded, the key is looked up first. A matching row is overwritten in
			' place instead of duplicated, and a new row is added only when the search ends at
			' EOF. An empty entity always gets a new row.
			If Me.RowCount <> 0 Then

				Me.FindByPrimaryKey(objNotasFiscaisEntObsLancInfo)

				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If

			Else
				MyBase.AddNew()

			End If

			' The key columns and CodigoTolf_nfeol are copied as given, so CodigoTolf_nfeol must
			' already have passed ValidaDados.
			Me.Empresa_nfeol = objNotasFiscaisEntObsLancInfo.Empresa_nfeol
			Me.NumNfe_nfeol = objNotasFiscaisEntObsLancInfo.NumNfe_nfeol
			Me.Num_nfeol = objNotasFiscaisEntObsLancInfo.Num_nfeol
			Me.CodigoTolf_nfeol = objNotasFiscaisEntObsLancInfo.CodigoTolf_nfeol
			' The null state of DescrCompl_nfeol is carried over from the info object. The column
			' is set to null instead of being given the info's default value.
			If objNotasFiscaisEntObsLancInfo.IsColumnNull(objNotasFiscaisEntObsLancInfo.ColumnNames().DescrCompl_nfeol) Then
				MyBase.SetColumnNull(objNotasFiscaisEntObsLancInfo.ColumnNames().DescrCompl_nfeol)
			Else
				Me.DescrCompl_nfeol = objNotasFiscaisEntObsLancInfo.DescrCompl_nfeol
			End If

		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Adiciona registro a entidade [NotasFiscaisEntObsLanc]
	''' </summary>
	''' <param name="objNotasFiscaisEntObsLancInfo"></param>
	Public Overloads Sub Insert(ByVal objNotasFiscaisEntObsLancInfo As NotasFiscaisEntObsLancInfo)

		Try

			' Validation runs before the base insert, so an invalid info object never reaches the
			' database.
			ValidaDados(objNotasFiscaisEntObsLancInfo)

			MyBase.Insert(objNotasFiscaisEntObsLancInfo)

		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Altera registro na entidade [NotasFiscaisEntObsLanc]
	''' </summary>
	''' <param name="objNotasFiscaisEntObsLancInfo"></param>
	Public Overloads Sub Alter(ByVal objNotasFiscaisEntObsLancInfo As NotasFiscaisEntObsLancInfo)

		Try

			' Same validation as Insert, then the base class alters the stored row.
			ValidaDados(objNotasFiscaisEntObsLancInfo)

			MyBase.Alter(objNotasFiscaisEntObsLancInfo)

		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Apaga registro na entidade [NotasFiscaisEntObsLanc]
	''' </summary>
	''' <param name="Empresa_nfeol"></param>
	''' <param name="NumNfe_nfeol"></param>
	''' <param name="Num_nfeol"></param>
	Public Overloads Sub Delete(ByVal Empresa_nfeol As Int16, ByVal NumNfe_nfeol As Int32, ByVal Num_nfeol As Int32)

		Try

			ValidaDELETE(Empresa_nfeol, NumNfe_nfeol, Num_nfeol)
			' Only the three key fields are filled. The overload below needs nothing else to find
			' and remove the row.
			Dim info = New NotasFiscaisEntObsLancInfo()

			info.Empresa_nfeol = Empresa_nfeol
			info.NumNfe_nfeol = NumNfe_nfeol
			info.Num_nfeol = Num_nfeol

			Delete(info)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Apaga registro na entidade [NotasFiscaisEntObsLanc]
	''' </summary>
	''' <param name="objNotasFiscaisEntObsLancInfo"></param>
	Public Overloads Sub Delete(ByVal objNotasFiscaisEntObsLancInfo As NotasFiscaisEntObsLancInfo)

		Dim objNotasFiscaisEntObsLanc As NotasFiscaisEntObsLanc = New NotasFiscaisEntObsLanc()

		Try

			ValidaDELETE(objNotasFiscaisEntObsLancInfo.Empresa_nfeol, objNotasFiscaisEntObsLancInfo.NumNfe_nfeol, objNotasFiscaisEntObsLancInfo.Num_nfeol)

			' The base Delete runs first. The block below only brings the rows already loaded in
			' memory in line with it.
			MyBase.Delete(objNotasFiscaisEntObsLancInfo)

			If Me.RowCount <> 0 Then

				' FindByPrimaryKey moves the cursor and the filter, so both are saved first and
				' restored at the end.
				Me.ArmazenarPosicaoEFiltro()

				Dim objNotasFiscaisEntObsLancDelete As NotasFiscaisEntObsLancInfo = New NotasFiscaisEntObsLancInfo()

				objNotasFiscaisEntObsLancDelete.Empresa_nfeol = objNotasFiscaisEntObsLancInfo.Empresa_nfeol
				objNotasFiscaisEntObsLancDelete.NumNfe_nfeol = objNotasFiscaisEntObsLancInfo.NumNfe_nfeol
				objNotasFiscaisEntObsLancDelete.Num_nfeol = objNotasFiscaisEntObsLancInfo.Num_nfeol

				' The search uses a new info that holds only the key fields, built from the
				' caller's object.
				Me.FindByPrimaryKey(objNotasFiscaisEntObsLancDelete)

				' The in-memory row is deleted and accepted only if the key was found, so its
				' removal does not remain a pending change.
				If Me.DefaultView.EOF = False Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' Restores the saved position and filter, whether or not a row was removed.
				Me.RestaurarPosicaoFiltro()

			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	'''<summary>
	''' GetInfoData - Método Responsável por Transferir os dados do banco para a Info.
	'''</summary>
	'''<returns>Retorna um objeto da classe NotasFiscaisEntObsLancInfo.</returns>
	Public Overloads Function GetInfoData() As NotasFiscaisEntObsLancInfo

		Dim objNotasFiscaisEntObsLancInfo As NotasFiscaisEntObsLancInfo = New NotasFiscaisEntObsLancInfo()

		' Data is copied only when there is a current row, that is, when the view is at neither
		' EOF nor BOF. Otherwise an empty info is returned.
		If _
		Not Me.DefaultView.EOF _
		AndAlso _
		Not Me.DefaultView.BOF Then
			objNotasFiscaisEntObsLancInfo.Empresa_nfeol = Me.Empresa_nfeol
			objNotasFiscaisEntObsLancInfo.NumNfe_nfeol = Me.NumNfe_nfeol
			objNotasFiscaisEntObsLancInfo.Num_nfeol = Me.Num_nfeol
			objNotasFiscaisEntObsLancInfo.CodigoTolf_nfeol = Me.CodigoTolf_nfeol
			' A null DescrCompl_nfeol is left at the info's default, so the info never receives a
			' converted null.
			If Not MyBase.IsColumnNull("DescrCompl_nfeol") Then
				objNotasFiscaisEntObsLancInfo.DescrCompl_nfeol = Me.DescrCompl_nfeol
			End If
		End If

		Return objNotasFiscaisEntObsLancInfo

	End Function

	#End Region

#End Region

End Class ' Fim da Classe
