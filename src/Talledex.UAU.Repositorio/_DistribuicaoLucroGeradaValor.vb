' Maps rows of the DistribuicaoLucroGeradaValor table to a typed entity built on SqlClientEntity,
' with typed and string accessors over six columns and ADO commands for insert, update and delete.
' Query building goes through three nested helpers. WhereClause and AggregateClause register
' parameters on the entity's Query, and JoinClause, reached through the Joins proxy, records join
' conditions on a JoinParameter. The info-based methods (AddNew, Insert, Alter, the Delete
' overloads and GetInfoData) move values between an info object and the recordset, validating
' first and skipping NULL columns where the code checks for them. Id_dlgv is the single key and
' identity column, and inserts read it back through an output parameter placed last.
Imports Talledex.UAU.DAL

''' <summary>
''' Declared MustInherit, so callers work with a concrete subclass, where every Overridable column
''' property can be replaced.
''' </summary>
Public MustInherit Class _DistribuicaoLucroGeradaValor
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource names the table for LoadAll, LoadByPrimaryKey, the insert and delete
		' commands and the where parameters; the join conditions repeat the same name as a
		' literal, so both must change together.
		Me.QuerySource = "DistribuicaoLucroGeradaValor"
	End Sub

	#Region "Where Clause"
	''' <summary>
	''' Builds equality filters for the six columns. Each property caches the WhereParameter it
	''' first obtains, so reading Where.Valor_dlgv twice adds one filter, not two; to put a second
	''' filter on the same column, read it through TearOff instead.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		#Region "TearOff's"
		''' <summary>
		''' Every read of a property here creates a new WhereParameter with Equal as its operand and
		''' the column's parameter attached, and registers it at once under the entity's
		''' QuerySource.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Id_dlgv() As WhereParameter
				Get 
					Dim where_Id_dlgv As WhereParameter = New WhereParameter(ColumnNames.Id_dlgv, Parameters.Id_dlgv, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so merely reading this property adds
					' a condition to the entity's query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where_Id_dlgv)
					Return where_Id_dlgv
				End Get
			End Property

			Public ReadOnly Property Iddlg_dlgv() As WhereParameter
				Get 
					Dim where_Iddlg_dlgv As WhereParameter = New WhereParameter(ColumnNames.Iddlg_dlgv, Parameters.Iddlg_dlgv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where_Iddlg_dlgv)
					Return where_Iddlg_dlgv
				End Get
			End Property

			Public ReadOnly Property Composicao_dlgv() As WhereParameter
				Get 
					Dim where_Composicao_dlgv As WhereParameter = New WhereParameter(ColumnNames.Composicao_dlgv, Parameters.Composicao_dlgv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where_Composicao_dlgv)
					Return where_Composicao_dlgv
				End Get
			End Property

			Public ReadOnly Property TipoValor_dlgv() As WhereParameter
				Get 
					Dim where_TipoValor_dlgv As WhereParameter = New WhereParameter(ColumnNames.TipoValor_dlgv, Parameters.TipoValor_dlgv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where_TipoValor_dlgv)
					Return where_TipoValor_dlgv
				End Get
			End Property

			Public ReadOnly Property Valor_dlgv() As WhereParameter
				Get 
					Dim where_Valor_dlgv As WhereParameter = New WhereParameter(ColumnNames.Valor_dlgv, Parameters.Valor_dlgv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where_Valor_dlgv)
					Return where_Valor_dlgv
				End Get
			End Property

			Public ReadOnly Property Descricao_dlgv() As WhereParameter
				Get 
					Dim where_Descricao_dlgv As WhereParameter = New WhereParameter(ColumnNames.Descricao_dlgv, Parameters.Descricao_dlgv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where_Descricao_dlgv)
					Return where_Descricao_dlgv
				End Get
			End Property

			Private _clause As WhereClause
		End Class
		#End Region
		
		Public ReadOnly Property Id_dlgv() As WhereParameter 
			Get
				' The first read delegates to TearOff and keeps the result; later reads return the
				' same object without registering anything again.
				If _Id_dlgv_W Is Nothing Then
					_Id_dlgv_W = TearOff.Id_dlgv
				End If
				Return _Id_dlgv_W
			End Get
		End Property

		Public ReadOnly Property Iddlg_dlgv() As WhereParameter 
			Get
				If _Iddlg_dlgv_W Is Nothing Then
					_Iddlg_dlgv_W = TearOff.Iddlg_dlgv
				End If
				Return _Iddlg_dlgv_W
			End Get
		End Property

		Public ReadOnly Property Composicao_dlgv() As WhereParameter 
			Get
				If _Composicao_dlgv_W Is Nothing Then
					_Composicao_dlgv_W = TearOff.Composicao_dlgv
				End If
				Return _Composicao_dlgv_W
			End Get
		End Property

		Public ReadOnly Property TipoValor_dlgv() As WhereParameter 
			Get
				If _TipoValor_dlgv_W Is Nothing Then
					_TipoValor_dlgv_W = TearOff.TipoValor_dlgv
				End If
				Return _TipoValor_dlgv_W
			End Get
		End Property

		Public ReadOnly Property Valor_dlgv() As WhereParameter 
			Get
				If _Valor_dlgv_W Is Nothing Then
					_Valor_dlgv_W = TearOff.Valor_dlgv
				End If
				Return _Valor_dlgv_W
			End Get
		End Property

		Public ReadOnly Property Descricao_dlgv() As WhereParameter 
			Get
				If _Descricao_dlgv_W Is Nothing Then
					_Descricao_dlgv_W = TearOff.Descricao_dlgv
				End If
				Return _Descricao_dlgv_W
			End Get
		End Property

		Private _Id_dlgv_W As WhereParameter = Nothing
		Private _Iddlg_dlgv_W As WhereParameter = Nothing
		Private _Composicao_dlgv_W As WhereParameter = Nothing
		Private _TipoValor_dlgv_W As WhereParameter = Nothing
		Private _Valor_dlgv_W As WhereParameter = Nothing
		Private _Descricao_dlgv_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the six cached parameters together with the query's where list. Clearing only one
		''' side would leave the properties returning parameters the query no longer holds, or the
		''' query holding filters the properties can no longer reach.
		''' </summary>
		Public Sub WhereClauseReset()

			_Id_dlgv_W = Nothing
			_Iddlg_dlgv_W = Nothing
			_Composicao_dlgv_W = Nothing
			_TipoValor_dlgv_W = Nothing
			_Valor_dlgv_W = Nothing
			_Descricao_dlgv_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' The tear-off is created once per clause and reused for every uncached read.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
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
	''' Same caching scheme as WhereClause, but for AggregateParameter objects added with
	''' AddAggregateParameter; only the column name and parameter are passed, with no table name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

		#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property Id_dlgv() As AggregateParameter
				Get 
					Dim where_Id_dlgv As AggregateParameter = New AggregateParameter(ColumnNames.Id_dlgv, Parameters.Id_dlgv)
					' As with the where tear-off, each read of a tear-off property appends another
					' aggregate parameter to the query.
					Me._clause._entity.Query.AddAggregateParameter(where_Id_dlgv)
					Return where_Id_dlgv
				End Get
			End Property

			Public ReadOnly Property Iddlg_dlgv() As AggregateParameter
				Get 
					Dim where_Iddlg_dlgv As AggregateParameter = New AggregateParameter(ColumnNames.Iddlg_dlgv, Parameters.Iddlg_dlgv)
					Me._clause._entity.Query.AddAggregateParameter(where_Iddlg_dlgv)
					Return where_Iddlg_dlgv
				End Get
			End Property

			Public ReadOnly Property Composicao_dlgv() As AggregateParameter
				Get 
					Dim where_Composicao_dlgv As AggregateParameter = New AggregateParameter(ColumnNames.Composicao_dlgv, Parameters.Composicao_dlgv)
					Me._clause._entity.Query.AddAggregateParameter(where_Composicao_dlgv)
					Return where_Composicao_dlgv
				End Get
			End Property

			Public ReadOnly Property TipoValor_dlgv() As AggregateParameter
				Get 
					Dim where_TipoValor_dlgv As AggregateParameter = New AggregateParameter(ColumnNames.TipoValor_dlgv, Parameters.TipoValor_dlgv)
					Me._clause._entity.Query.AddAggregateParameter(where_TipoValor_dlgv)
					Return where_TipoValor_dlgv
				End Get
			End Property

			Public ReadOnly Property Valor_dlgv() As AggregateParameter
				Get 
					Dim where_Valor_dlgv As AggregateParameter = New AggregateParameter(ColumnNames.Valor_dlgv, Parameters.Valor_dlgv)
					Me._clause._entity.Query.AddAggregateParameter(where_Valor_dlgv)
					Return where_Valor_dlgv
				End Get
			End Property

			Public ReadOnly Property Descricao_dlgv() As AggregateParameter
				Get 
					Dim where_Descricao_dlgv As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_dlgv, Parameters.Descricao_dlgv)
					Me._clause._entity.Query.AddAggregateParameter(where_Descricao_dlgv)
					Return where_Descricao_dlgv
				End Get
			End Property

			Private _clause As AggregateClause
		End Class
		#End Region
		
		Public ReadOnly Property Id_dlgv() As AggregateParameter 
			Get
				If _Id_dlgv_W Is Nothing Then
					_Id_dlgv_W = TearOff.Id_dlgv
				End If
				Return _Id_dlgv_W
			End Get
		End Property

		Public ReadOnly Property Iddlg_dlgv() As AggregateParameter 
			Get
				If _Iddlg_dlgv_W Is Nothing Then
					_Iddlg_dlgv_W = TearOff.Iddlg_dlgv
				End If
				Return _Iddlg_dlgv_W
			End Get
		End Property

		Public ReadOnly Property Composicao_dlgv() As AggregateParameter 
			Get
				If _Composicao_dlgv_W Is Nothing Then
					_Composicao_dlgv_W = TearOff.Composicao_dlgv
				End If
				Return _Composicao_dlgv_W
			End Get
		End Property

		Public ReadOnly Property TipoValor_dlgv() As AggregateParameter 
			Get
				If _TipoValor_dlgv_W Is Nothing Then
					_TipoValor_dlgv_W = TearOff.TipoValor_dlgv
				End If
				Return _TipoValor_dlgv_W
			End Get
		End Property

		Public ReadOnly Property Valor_dlgv() As AggregateParameter 
			Get
				If _Valor_dlgv_W Is Nothing Then
					_Valor_dlgv_W = TearOff.Valor_dlgv
				End If
				Return _Valor_dlgv_W
			End Get
		End Property

		Public ReadOnly Property Descricao_dlgv() As AggregateParameter 
			Get
				If _Descricao_dlgv_W Is Nothing Then
					_Descricao_dlgv_W = TearOff.Descricao_dlgv
				End If
				Return _Descricao_dlgv_W
			End Get
		End Property

		Private _Id_dlgv_W As AggregateParameter = Nothing
		Private _Iddlg_dlgv_W As AggregateParameter = Nothing
		Private _Composicao_dlgv_W As AggregateParameter = Nothing
		Private _TipoValor_dlgv_W As AggregateParameter = Nothing
		Private _Valor_dlgv_W As AggregateParameter = Nothing
		Private _Descricao_dlgv_W As AggregateParameter = Nothing

		''' <summary>
		''' Resets the cache and flushes the query's aggregate list in one step, mirroring
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Id_dlgv_W = Nothing
			_Iddlg_dlgv_W = Nothing
			_Composicao_dlgv_W = Nothing
			_TipoValor_dlgv_W = Nothing
			_Valor_dlgv_W = Nothing
			_Descricao_dlgv_W = Nothing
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

	#Region "JoinClauseProxy"
	''' <summary>
	''' Wraps one JoinParameter and adds join conditions to it. Unlike the where and aggregate
	''' tear-offs, the join tear-off first looks in JoinConditions for an entry under the column
	''' name, so repeated reads return the existing condition instead of adding another.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause
		#Region "JoinClause TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property Id_dlgv() As JoinCondition
				Get
					Dim where_Id_dlgv As JoinCondition

					If Me._clause.JoinConditions.ContainsKey("Id_dlgv") Then
						where_Id_dlgv = Me._clause.JoinConditions("Id_dlgv")
					Else
						' A new condition starts with Equal, an empty third argument, False and
						' Nothing, and carries this table's name as its last argument.
						where_Id_dlgv = New JoinCondition("Id_dlgv", Parameters.Id_dlgv, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValor")

						Me._clause.AddJoinCondition(where_Id_dlgv)
					End If

					Return where_Id_dlgv
				End Get
			End Property

			Public ReadOnly Property Iddlg_dlgv() As JoinCondition
				Get
					Dim where_Iddlg_dlgv As JoinCondition

					If Me._clause.JoinConditions.ContainsKey("Iddlg_dlgv") Then
						where_Iddlg_dlgv = Me._clause.JoinConditions("Iddlg_dlgv")
					Else
						where_Iddlg_dlgv = New JoinCondition("Iddlg_dlgv", Parameters.Iddlg_dlgv, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValor")

						Me._clause.AddJoinCondition(where_Iddlg_dlgv)
					End If

					Return where_Iddlg_dlgv
				End Get
			End Property

			Public ReadOnly Property Composicao_dlgv() As JoinCondition
				Get
					Dim where_Composicao_dlgv As JoinCondition

					If Me._clause.JoinConditions.ContainsKey("Composicao_dlgv") Then
						where_Composicao_dlgv = Me._clause.JoinConditions("Composicao_dlgv")
					Else
						where_Composicao_dlgv = New JoinCondition("Composicao_dlgv", Parameters.Composicao_dlgv, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValor")

						Me._clause.AddJoinCondition(where_Composicao_dlgv)
					End If

					Return where_Composicao_dlgv
				End Get
			End Property

			Public ReadOnly Property TipoValor_dlgv() As JoinCondition
				Get
					Dim where_TipoValor_dlgv As JoinCondition

					If Me._clause.JoinConditions.ContainsKey("TipoValor_dlgv") Then
						where_TipoValor_dlgv = Me._clause.JoinConditions("TipoValor_dlgv")
					Else
						where_TipoValor_dlgv = New JoinCondition("TipoValor_dlgv", Parameters.TipoValor_dlgv, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValor")

						Me._clause.AddJoinCondition(where_TipoValor_dlgv)
					End If

					Return where_TipoValor_dlgv
				End Get
			End Property

			Public ReadOnly Property Valor_dlgv() As JoinCondition
				Get
					Dim where_Valor_dlgv As JoinCondition

					If Me._clause.JoinConditions.ContainsKey("Valor_dlgv") Then
						where_Valor_dlgv = Me._clause.JoinConditions("Valor_dlgv")
					Else
						where_Valor_dlgv = New JoinCondition("Valor_dlgv", Parameters.Valor_dlgv, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValor")

						Me._clause.AddJoinCondition(where_Valor_dlgv)
					End If

					Return where_Valor_dlgv
				End Get
			End Property

			Public ReadOnly Property Descricao_dlgv() As JoinCondition
				Get
					Dim where_Descricao_dlgv As JoinCondition

					If Me._clause.JoinConditions.ContainsKey("Descricao_dlgv") Then
						where_Descricao_dlgv = Me._clause.JoinConditions("Descricao_dlgv")
					Else
						where_Descricao_dlgv = New JoinCondition("Descricao_dlgv", Parameters.Descricao_dlgv, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValor")

						Me._clause.AddJoinCondition(where_Descricao_dlgv)
					End If

					Return where_Descricao_dlgv
				End Get
			End Property

			Private _clause As JoinParameter
		End Class
		#End Region

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Result columns are added to the joined-table list kept by the JoinParameter, not to this
		''' entity's own columns.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' The cached fields must be cleared along with the dictionary; otherwise Id_dlgv and the
		''' other properties would keep returning conditions that were removed from the
		''' JoinParameter.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Id_dlgv_J = Nothing
			Me._Iddlg_dlgv_J = Nothing
			Me._Composicao_dlgv_J = Nothing
			Me._TipoValor_dlgv_J = Nothing
			Me._Valor_dlgv_J = Nothing
			Me._Descricao_dlgv_J = Nothing
		End Sub
		
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim parName As String
			If FromJoinClause Is Nothing Then
				parName = ColumnParameter.Name.Replace("@", "")
			Else
				parName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			Dim where As JoinCondition
			' An existing condition under the same key is returned unchanged, so Operand only
			' takes effect when the condition is first created.
			If Me._joinparameter.JoinConditions.ContainsKey(parName) = True Then
				where = Me._joinparameter.JoinConditions(parName)
			Else 
				' Unlike the tear-off conditions, no table name is passed; when there is an alias,
				' it is already part of the key.
				where = New JoinCondition(parName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(where)
			End If  

			Return where
		End Function

		Public ReadOnly Property Id_dlgv() As JoinCondition 
			Get
				' Cached per JoinClause instance. The Joins indexer builds a new JoinClause on
				' each access, so this cache only spans one returned instance, while the
				' conditions themselves stay in the JoinParameter and are found again by key.
				If _Id_dlgv_J Is Nothing Then
					_Id_dlgv_J = TearOff.Id_dlgv
				End If
				Return _Id_dlgv_J
			End Get
		End Property

		Public ReadOnly Property Iddlg_dlgv() As JoinCondition 
			Get
				If _Iddlg_dlgv_J Is Nothing Then
					_Iddlg_dlgv_J = TearOff.Iddlg_dlgv
				End If
				Return _Iddlg_dlgv_J
			End Get
		End Property

		Public ReadOnly Property Composicao_dlgv() As JoinCondition 
			Get
				If _Composicao_dlgv_J Is Nothing Then
					_Composicao_dlgv_J = TearOff.Composicao_dlgv
				End If
				Return _Composicao_dlgv_J
			End Get
		End Property

		Public ReadOnly Property TipoValor_dlgv() As JoinCondition 
			Get
				If _TipoValor_dlgv_J Is Nothing Then
					_TipoValor_dlgv_J = TearOff.TipoValor_dlgv
				End If
				Return _TipoValor_dlgv_J
			End Get
		End Property

		Public ReadOnly Property Valor_dlgv() As JoinCondition 
			Get
				If _Valor_dlgv_J Is Nothing Then
					_Valor_dlgv_J = TearOff.Valor_dlgv
				End If
				Return _Valor_dlgv_J
			End Get
		End Property

		Public ReadOnly Property Descricao_dlgv() As JoinCondition 
			Get
				If _Descricao_dlgv_J Is Nothing Then
					_Descricao_dlgv_J = TearOff.Descricao_dlgv
				End If
				Return _Descricao_dlgv_J
			End Get
		End Property

		Private _Id_dlgv_J As JoinCondition = Nothing
		Private _Iddlg_dlgv_J As JoinCondition = Nothing
		Private _Composicao_dlgv_J As JoinCondition = Nothing
		Private _TipoValor_dlgv_J As JoinCondition = Nothing
		Private _Valor_dlgv_J As JoinCondition = Nothing
		Private _Descricao_dlgv_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter 

		Private _tearOff As TearOffJoinParameter
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off is given the JoinParameter itself, not this clause, so it reads
					' and writes the same JoinConditions that AddJoinCondition uses.
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

	End Class
	#End Region

	#Region "JoinsProxy"
	''' <summary>
	''' Typed indexer over the joins list. A known alias yields a new JoinClause wrapping that
	''' alias's JoinParameter, and an unknown alias yields Nothing, so callers must check the result
	''' before using it.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		Default Public ReadOnly Property Items(ByVal JoinedAlias As String) As JoinClause 
			Get
				If MyBase.Contains(JoinedAlias) = True Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
	#End Region
	
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean

		Dim parms As System.Collections.Specialized.ListDictionary = Nothing
		' Loads every row of the table with no parameters; the result is whatever LoadFromSql
		' reports.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parms, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	Public Overridable Function LoadByPrimaryKey( _
		 ByVal Id_dlgv As Integer _
		) As Boolean

		' The same parameter list drives both the declaration prefix from CriaDeclaracaoParametros
		' and the values passed to LoadFromSql.
		Dim parms As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary
		Dim strWhere As String = ""
		parms.Add(Parameters.Id_dlgv, Id_dlgv)

		Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
		' strWhere is still empty here, so this text ends at WHERE. The key predicate from
		' GetWherePrimaryKey is joined on in the LoadFromSql call below, so its assignment must
		' stay before that call.
		strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere

		strWhere = Me.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(strSql & strWhere, parms, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Returns one lazily created column-name object per entity, for COM callers.
	''' </summary>
	Public Function ColumnNamesCOM() As DistribuicaoLucroGeradaValorColumnNames
		If pm Is Nothing Then
			pm = New DistribuicaoLucroGeradaValorColumnNames()
		End If
		Return pm	
	End Function

	Private pm As DistribuicaoLucroGeradaValorColumnNames

	''' <summary>
	''' Each typed accessor passes the column's Field slot from fields and its name to GetField,
	''' then converts with the matching helper; Composicao_dlgv and TipoValor_dlgv are Byte,
	''' matching their TinyInt parameters.
	''' </summary>
	Public Overridable Property Id_dlgv() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Id_dlgv, ColumnNames.Id_dlgv))
		End Get
		Set (ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Id_dlgv, ColumnNames.Id_dlgv), Value)
		End Set
	End Property

	Public Overridable Property Iddlg_dlgv() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Iddlg_dlgv, ColumnNames.Iddlg_dlgv))
		End Get
		Set (ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Iddlg_dlgv, ColumnNames.Iddlg_dlgv), Value)
		End Set
	End Property

	Public Overridable Property Composicao_dlgv() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Composicao_dlgv, ColumnNames.Composicao_dlgv))
		End Get
		Set (ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Composicao_dlgv, ColumnNames.Composicao_dlgv), Value)
		End Set
	End Property

	Public Overridable Property TipoValor_dlgv() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoValor_dlgv, ColumnNames.TipoValor_dlgv))
		End Get
		Set (ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoValor_dlgv, ColumnNames.TipoValor_dlgv), Value)
		End Set
	End Property

	Public Overridable Property Valor_dlgv() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor_dlgv, ColumnNames.Valor_dlgv))
		End Get
		Set (ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.Valor_dlgv, ColumnNames.Valor_dlgv), Value)
		End Set
	End Property

	Public Overridable Property Descricao_dlgv() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Descricao_dlgv, ColumnNames.Descricao_dlgv))
		End Get
		Set (ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Descricao_dlgv, ColumnNames.Descricao_dlgv), Value)
		End Set
	End Property

	#Region "String Properties"

	''' <summary>
	''' The string accessors map NULL to String.Empty on read and String.Empty to NULL on write, and
	''' send any other text through the matching SetXAsString helper and then the typed setter. As a
	''' result, s_Descricao_dlgv cannot store an empty description; it stores NULL instead.
	''' </summary>
	Public Overridable Property s_Id_dlgv() As String
		Get
			If Me.IsColumnNull(ColumnNames.Id_dlgv) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Id_dlgv, ColumnNames.Id_dlgv))
			End If
		End Get
		Set (ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Id_dlgv)
			Else
				Me.Id_dlgv = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Iddlg_dlgv() As String
		Get
			If Me.IsColumnNull(ColumnNames.Iddlg_dlgv) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Iddlg_dlgv, ColumnNames.Iddlg_dlgv))
			End If
		End Get
		Set (ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Iddlg_dlgv)
			Else
				Me.Iddlg_dlgv = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Composicao_dlgv() As String
		Get
			If Me.IsColumnNull(ColumnNames.Composicao_dlgv) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Composicao_dlgv, ColumnNames.Composicao_dlgv))
			End If
		End Get
		Set (ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Composicao_dlgv)
			Else
				Me.Composicao_dlgv = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoValor_dlgv() As String
		Get
			If Me.IsColumnNull(ColumnNames.TipoValor_dlgv) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoValor_dlgv, ColumnNames.TipoValor_dlgv))
			End If
		End Get
		Set (ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.TipoValor_dlgv)
			Else
				Me.TipoValor_dlgv = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Valor_dlgv() As String
		Get
			If Me.IsColumnNull(ColumnNames.Valor_dlgv) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Valor_dlgv, ColumnNames.Valor_dlgv))
			End If
		End Get
		Set (ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Valor_dlgv)
			Else
				Me.Valor_dlgv = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descricao_dlgv() As String
		Get
			If Me.IsColumnNull(ColumnNames.Descricao_dlgv) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descricao_dlgv, ColumnNames.Descricao_dlgv))
			End If
		End Get
		Set (ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Descricao_dlgv)
			Else
				Me.Descricao_dlgv = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	#End Region

	#Region "Where Clause Property"
	''' <summary>
	''' Created on first access and kept for the life of the entity, so cached filters persist
	''' between loads until WhereClauseReset is called.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Public ReadOnly Property Where As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property
	#End Region

	#Region "Aggregate Clause Property"
	Private _aggregateClause As AggregateClause = Nothing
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
	''' Builds a parameterised INSERT with ? placeholders. CreateParameters supplies six parameters
	''' and the loop skips Id_dlgv, so five columns and five placeholders result:
	''' "[Iddlg_dlgv],...,[Descricao_dlgv]" and "?,?,?,?,?" once ToString(0, Length - 1) cuts each
	''' trailing comma.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim sqlCommand As UAUADODB.Command = New UAUADODB.Command
		Dim strInto As System.Text.StringBuilder = New System.Text.StringBuilder
		Dim strValues As System.Text.StringBuilder = New System.Text.StringBuilder
		sqlCommand.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(sqlCommand)
		Dim sqlParam As UAUADODB.Parameter
		
		For Each sqlParam In sqlCommand.Parameters
	
			If sqlParam.Name <> Parameters.Id_dlgv.Name Then
				strInto.Append("[")
				strInto.Append(sqlParam.Name.Replace("@", ""))
				strInto.Append("],")
				strValues.Append("?,")
			End If

		Next

		Dim IdentityParameter As UAUADODB.Parameter = New UAUADODB.Parameter
		' Id_dlgv becomes an output parameter. Because it is appended last, it lines up with the
		' sixth ?, the one assigned from SCOPE_IDENTITY(), and receives the new identity value;
		' reordering CreateParameters would misalign the placeholders.
		sqlCommand.Parameters(Parameters.Id_dlgv.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

		sqlCommand.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
						  Me.QuerySource, _
						  strInto.ToString(0, strInto.Length - 1), _
						  strValues.ToString(0, strValues.Length - 1), _
						  "?")

		Return sqlCommand
	
	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
			
		Dim sqlCommand As UAUADODB.Command = New UAUADODB.Command
		sqlCommand.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' The update text comes from GetSQLUpdate over the same parameter set, with Id_dlgv at the
		' end.
		Me.CreateParameters(sqlCommand)
		sqlCommand.CommandText = Me.GetSQLUpdate(sqlCommand.Parameters)
		Return sqlCommand

	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
			
		Dim strSql As System.Text.StringBuilder = New System.Text.StringBuilder
		Dim sqlCommand As UAUADODB.Command = New UAUADODB.Command
		sqlCommand.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Only the key parameter is needed. CriaDeclaracaoParametros writes its declaration ahead
		' of the DELETE, whose predicate comes from GetWherePrimaryKey.
		sqlCommand.Parameters.Append(Parameters.Id_dlgv)
		sqlCommand.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(sqlCommand)
		sqlCommand.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		Return sqlCommand
	End Function

	''' <summary>
	''' Order matters: the five data columns come first and Id_dlgv last, which GetInsertCommand
	''' relies on for the identity output. Each read of a Parameters property calls
	''' CriaADODBAParameter again.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.Iddlg_dlgv)
		cmd.Parameters.Append(Parameters.Composicao_dlgv)
		cmd.Parameters.Append(Parameters.TipoValor_dlgv)
		cmd.Parameters.Append(Parameters.Valor_dlgv)
		cmd.Parameters.Append(Parameters.Descricao_dlgv)
		cmd.Parameters.Append(Parameters.Id_dlgv)

	End Sub

	''' <summary>
	''' Id_dlgv is both the sole key column and the identity column, and these overrides supply that
	''' to the base class.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() { _
						"Id_dlgv"}
	End Function

	Protected Overrides Function GetIdentityField() As String 
		Return "Id_dlgv"
	End Function
	
	Public Sub Item(ByVal Index As Integer)
		
		' An index at or past RowCount moves the cursor to the last row. An index of zero or
		' below rewinds to the first row. Otherwise the cursor rewinds and steps forward Index
		' times; for example, Item(3) calls MoveNext three times and lands on the fourth row.
		If Index >= Me.RowCount Then
			Me.Rewind()
			' The loop runs RowCount - 1 times: with 5 rows it calls MoveNext four times and stops
			' on the fifth. With no rows the range 0 To -2 is empty, so only Rewind runs.
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		Else
			If Index <= 0 Then
				Me.Rewind()
			Else
				Me.Rewind()
				For i As Integer = 0 To Index - 1
					Me.MoveNext()
				Next
			End If
		End If
		
	End Sub

	Public ReadOnly Property Joins As JoinsProxy
		Get
			' The proxy is created and handed to the query with SetJoins only on first access;
			' later reads return the same proxy.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(CType(_joins, DynamicQuery.ListJoinsParameter))
			End If
			Return _joins
		End Get
	End Property
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' The one validation entry point for AddNew, Insert and Alter. Exceptions are rethrown with a
	''' bare Throw, which keeps the original stack trace.
	''' </summary>
	Private Sub ValidaDados(objDistribuicaoLucroGeradaValorInfo As DistribuicaoLucroGeradaValorInfo)

		'define a necessidade de validação
		Try

			'valida valores nulos
			ValidaDadosNotNull(objDistribuicaoLucroGeradaValorInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(Id_dlgv As Integer)

		'define a necessidade de validação

	End Sub

	Private Sub ValidaDadosNotNull(objDistribuicaoLucroGeradaValorInfo As DistribuicaoLucroGeradaValorInfo)

		Dim strRetorno As String = ""

		Try

			If strRetorno <> "" Then
				Throw New ExceptionValoresInvalidos("", strRetorno)
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	'Insere registro
	Public Overloads Sub AddNew(objDistribuicaoLucroGeradaValorInfo As DistribuicaoLucroGeradaValorInfo)

		' Works as an upsert on the loaded recordset. If rows are loaded and the search by the
		' info's key leaves the recordset off EOF, the current row is overwritten; if the search
		' ends at EOF, or nothing is loaded, a new row is added first.
		Try

			ValidaDados(objDistribuicaoLucroGeradaValorInfo)

			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objDistribuicaoLucroGeradaValorInfo)
			
				If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Iddlg_dlgv, Valor_dlgv and Descricao_dlgv carry NULL across from the info object.
			' Composicao_dlgv and TipoValor_dlgv are copied without a null check. Id_dlgv is not
			' copied at all, so a new row's key is left to the insert command's identity output.
			If objDistribuicaoLucroGeradaValorInfo.IsColumnNull(objDistribuicaoLucroGeradaValorInfo.ColumnNames().Iddlg_dlgv) Then
				MyBase.SetColumnNull(objDistribuicaoLucroGeradaValorInfo.ColumnNames().Iddlg_dlgv)
			Else
				Me.Iddlg_dlgv = objDistribuicaoLucroGeradaValorInfo.Iddlg_dlgv
			End If

			Me.Composicao_dlgv = objDistribuicaoLucroGeradaValorInfo.Composicao_dlgv

			Me.TipoValor_dlgv = objDistribuicaoLucroGeradaValorInfo.TipoValor_dlgv

			If objDistribuicaoLucroGeradaValorInfo.IsColumnNull(objDistribuicaoLucroGeradaValorInfo.ColumnNames().Valor_dlgv) Then
				MyBase.SetColumnNull(objDistribuicaoLucroGeradaValorInfo.ColumnNames().Valor_dlgv)
			Else
				Me.Valor_dlgv = objDistribuicaoLucroGeradaValorInfo.Valor_dlgv
			End If

			If objDistribuicaoLucroGeradaValorInfo.IsColumnNull(objDistribuicaoLucroGeradaValorInfo.ColumnNames().Descricao_dlgv) Then
				MyBase.SetColumnNull(objDistribuicaoLucroGeradaValorInfo.ColumnNames().Descricao_dlgv)
			Else
				Me.Descricao_dlgv = objDistribuicaoLucroGeradaValorInfo.Descricao_dlgv
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	'Insere registro
	Public Function Insert(objDistribuicaoLucroGeradaValorInfo As DistribuicaoLucroGeradaValorInfo) As Integer

		Try

			ValidaDados(objDistribuicaoLucroGeradaValorInfo)

			MyBase.Insert(objDistribuicaoLucroGeradaValorInfo)

			' Returns the info's Id_dlgv as it stands after MyBase.Insert, so any key the base
			' call writes back is what the caller receives.
			Return objDistribuicaoLucroGeradaValorInfo.Id_dlgv

		Catch ex As Exception
			Throw
		End Try

	End Function

	'Altera registro
	Public Sub Alter(objDistribuicaoLucroGeradaValorInfo As DistribuicaoLucroGeradaValorInfo)

		Try

			' An exception from validation stops the update before MyBase.Alter is called.
			ValidaDados(objDistribuicaoLucroGeradaValorInfo)

			MyBase.Alter(objDistribuicaoLucroGeradaValorInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Overloads Sub Delete(Id_dlgv As Integer)
		
		Try 

			ValidaDELETE(Id_dlgv)

			' Only the key is set before delegating, so the other overload deletes by Id_dlgv
			' alone; ValidaDELETE runs a second time there.
			Dim objDistribuicaoLucroGeradaValorInfo As DistribuicaoLucroGeradaValorInfo = New DistribuicaoLucroGeradaValorInfo()

			objDistribuicaoLucroGeradaValorInfo.Id_dlgv = Id_dlgv

			Delete(objDistribuicaoLucroGeradaValorInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	'Exclui registro
	Public Overloads Sub Delete(objDistribuicaoLucroGeradaValorInfo As DistribuicaoLucroGeradaValorInfo)
		Dim obj As New DistribuicaoLucroGeradaValor
	
		Try

			ValidaDELETE(objDistribuicaoLucroGeradaValorInfo.Id_dlgv)

			' After the base delete, the matching row is also removed from the loaded recordset,
			' if it is present there, so the in-memory data stays in step.
			MyBase.Delete(objDistribuicaoLucroGeradaValorInfo)

			If Me.RowCount <> 0 Then
				' Position and filter are saved before the search moves the cursor and restored
				' afterwards, so callers keep their place in the recordset.
				Me.ArmazenarPosicaoEFiltro()

				' The lookup uses a fresh info object that carries only the key.
				Dim objDistribuicaoLucroGeradaValor As DistribuicaoLucroGeradaValorInfo = New DistribuicaoLucroGeradaValorInfo
				objDistribuicaoLucroGeradaValor.Id_dlgv = objDistribuicaoLucroGeradaValorInfo.Id_dlgv

				Me.FindByPrimaryKey(objDistribuicaoLucroGeradaValor)

				If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					' Both calls use adAffectCurrent, so only the row the search landed on is
					' affected.
					CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If

				Me.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Function GetInfoData() As DistribuicaoLucroGeradaValorInfo
		Dim objDistribuicaoLucroGeradaValorInfo As DistribuicaoLucroGeradaValorInfo = New DistribuicaoLucroGeradaValorInfo
				
		' The fields are copied unless the recordset is at BOF or EOF, which is the case when
		' there is no current row. In that case an info object with no values set is returned.
		If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then

			' Id_dlgv, Composicao_dlgv and TipoValor_dlgv are copied unconditionally. The other
			' three are skipped when NULL, which leaves those members of the info object unset.
			objDistribuicaoLucroGeradaValorInfo.Id_dlgv = Me.Id_dlgv

			If Not Me.IsColumnNull(ColumnNames.Iddlg_dlgv) Then
				objDistribuicaoLucroGeradaValorInfo.Iddlg_dlgv = Me.Iddlg_dlgv
			End If

			objDistribuicaoLucroGeradaValorInfo.Composicao_dlgv = Me.Composicao_dlgv

			objDistribuicaoLucroGeradaValorInfo.TipoValor_dlgv = Me.TipoValor_dlgv

			If Not Me.IsColumnNull(ColumnNames.Valor_dlgv) Then
				objDistribuicaoLucroGeradaValorInfo.Valor_dlgv = Me.Valor_dlgv
			End If

			If Not Me.IsColumnNull(ColumnNames.Descricao_dlgv) Then
				objDistribuicaoLucroGeradaValorInfo.Descricao_dlgv = Me.Descricao_dlgv
			End If

		End If
	
		Return objDistribuicaoLucroGeradaValorInfo
	End Function

	#Region "Parameters"

	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters 
		Public Shared ReadOnly Property Id_dlgv As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Id_dlgv", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Iddlg_dlgv As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Iddlg_dlgv", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Composicao_dlgv As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Composicao_dlgv", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property TipoValor_dlgv As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoValor_dlgv", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Valor_dlgv As UAUADODB.Parameter
			Get
				' Valor_dlgv is the only parameter built from an ADO DataTypeEnum value, with 18
				' and 2 as extra arguments; the others use a SqlDbType and a size, which is 0 for
				' the integer types and 255 for the VarChar.
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_dlgv", UAUADODB.DataTypeEnum.adDouble, 18, 2S)
			End Get
		End Property
		Public Shared ReadOnly Property Descricao_dlgv As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descricao_dlgv", System.Data.SqlDbType.VarChar, 255)
			End Get
		End Property

	End Class

	#End Region

	#Region "ColumnNames COM"
	''' <summary>
	''' Exposes the column names to COM as read-only properties through ComClass, while ColumnNames
	''' below is hidden from COM; the strings in the two classes must stay identical.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class DistribuicaoLucroGeradaValorColumnNames

		Public ReadOnly Property Id_dlgv() As String
			Get
				Return "Id_dlgv"
			End Get
		End Property

		Public ReadOnly Property Iddlg_dlgv() As String
			Get
				Return "Iddlg_dlgv"
			End Get
		End Property

		Public ReadOnly Property Composicao_dlgv() As String
			Get
				Return "Composicao_dlgv"
			End Get
		End Property

		Public ReadOnly Property TipoValor_dlgv() As String
			Get
				Return "TipoValor_dlgv"
			End Get
		End Property

		Public ReadOnly Property Valor_dlgv() As String
			Get
				Return "Valor_dlgv"
			End Get
		End Property

		Public ReadOnly Property Descricao_dlgv() As String
			Get
				Return "Descricao_dlgv"
			End Get
		End Property

	End Class
	#End Region

	#Region "ColumnNames"
	''' <summary>
	''' Constants used by the typed accessors, null checks, and where and aggregate parameters; each
	''' one must match a real column name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
		
		Public Const Id_dlgv As String = "Id_dlgv"
		Public Const Iddlg_dlgv As String = "Iddlg_dlgv"
		Public Const Composicao_dlgv As String = "Composicao_dlgv"
		Public Const TipoValor_dlgv As String = "TipoValor_dlgv"
		Public Const Valor_dlgv As String = "Valor_dlgv"
		Public Const Descricao_dlgv As String = "Descricao_dlgv"

	End Class
	#End Region

	#Region "Properties"
	''' <summary>
	''' One MyFields per entity holds a Field slot for each column, which the typed accessors pass
	''' to GetField along with the column name.
	''' </summary>
	Private fields As New MyFields()
	Private Class MyFields
		Public Property Id_dlgv As UAUADODB.Field
		Public Property Iddlg_dlgv As UAUADODB.Field
		Public Property Composicao_dlgv As UAUADODB.Field
		Public Property TipoValor_dlgv As UAUADODB.Field
		Public Property Valor_dlgv As UAUADODB.Field
		Public Property Descricao_dlgv As UAUADODB.Field
	End Class
	#End Region
	
End Class
