' Maps the Bancos table onto an entity built on SqlClientEntity, so that the current row's six
' columns can be read and written as typed properties, with s_ string versions that turn an empty
' string into a null column. Where, Aggregate and Joins build query conditions lazily: a column
' property creates its parameter on first access, registers it with the entity's Query and caches
' it until the clause's reset clears both the cache and the Query's list. Insert, update and
' delete commands are ADO text commands built from the shared Parameters factory, and the order of
' CreateParameters fixes how columns line up with positional placeholders. The last region checks
' a BancosInfo before each write, copies rows to and from it, and on delete also removes the
' matching row from the loaded view while saving and restoring the position and filter.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Concrete column behaviour lives here, while loading, cursor movement, null tracking and SQL
''' helpers come from SqlClientEntity through MyBase.
''' </summary>
Public MustInherit Class _Bancos
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource is the table name that LoadAll, LoadByPrimaryKey, the INSERT and DELETE text
		' and every WHERE registration use, so it must be set before any of them run.
		Me.QuerySource = "Bancos"
	End Sub

	#Region "Where Clause"
	''' <summary>
	''' Holds at most one cached WhereParameter per column for a single entity, and registers each
	''' one with that entity's Query the first time its property is read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)

			Me._entity = entity

		End Sub	
		
		''' <summary>
		''' The tear-off is created once per clause and then reused, but its own properties add a
		''' fresh condition on every read, unlike the caching properties of this clause.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			''' <summary>
			''' Keeps a back-reference to the owning clause so that the getters can reach the
			''' clause's private _entity, which a nested class is allowed to read.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)

				Me._clause = clause
				
			End Sub
			

			''' <summary>
			''' Reading this twice through TearOff registers two separate equality conditions on
			''' Numero_banco, so callers that want one condition should go through
			''' WhereClause.Numero_banco instead.
			''' </summary>
			Public ReadOnly Property Numero_banco() As WhereParameter
				Get
					' Every tear-off getter starts with Operand.Equal and the column's parameter;
					' the caller changes the operand or value on the returned object after it is
					' already in the Query.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Numero_banco, Parameters.Numero_banco, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so merely reading the property adds
					' the condition, even if the caller never assigns a value to it.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Nome_banco() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Nome_banco, Parameters.Nome_banco, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obs_banco() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_banco, Parameters.Obs_banco, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Digito_banco() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Digito_banco, Parameters.Digito_banco, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_banco() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_banco, Parameters.Anexos_banco, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PrazoCompRec_banco() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PrazoCompRec_banco, Parameters.PrazoCompRec_banco, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The only link back to the entity; the tear-off holds no state of its own.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read goes through TearOff and so both registers and caches the condition;
		''' later reads return the same object without adding it again, until WhereClauseReset
		''' clears the cache.
		''' </summary>
		Public ReadOnly Property Numero_banco() As WhereParameter 
			Get
				If _Numero_banco_W Is Nothing Then
					_Numero_banco_W = TearOff.Numero_banco
				End If
				Return _Numero_banco_W
			End Get
		End Property

		Public ReadOnly Property Nome_banco() As WhereParameter 
			Get
				If _Nome_banco_W Is Nothing Then
					_Nome_banco_W = TearOff.Nome_banco
				End If
				Return _Nome_banco_W
			End Get
		End Property

		Public ReadOnly Property Obs_banco() As WhereParameter 
			Get
				If _Obs_banco_W Is Nothing Then
					_Obs_banco_W = TearOff.Obs_banco
				End If
				Return _Obs_banco_W
			End Get
		End Property

		Public ReadOnly Property Digito_banco() As WhereParameter 
			Get
				If _Digito_banco_W Is Nothing Then
					_Digito_banco_W = TearOff.Digito_banco
				End If
				Return _Digito_banco_W
			End Get
		End Property

		Public ReadOnly Property Anexos_banco() As WhereParameter 
			Get
				If _Anexos_banco_W Is Nothing Then
					_Anexos_banco_W = TearOff.Anexos_banco
				End If
				Return _Anexos_banco_W
			End Get
		End Property

		Public ReadOnly Property PrazoCompRec_banco() As WhereParameter 
			Get
				If _PrazoCompRec_banco_W Is Nothing Then
					_PrazoCompRec_banco_W = TearOff.PrazoCompRec_banco
				End If
				Return _PrazoCompRec_banco_W
			End Get
		End Property

		''' <summary>
		''' A Nothing field means this clause has not registered a condition for that column since
		''' construction or the last reset.
		''' </summary>
		Private _Numero_banco_W As WhereParameter = Nothing
		Private _Nome_banco_W As WhereParameter = Nothing
		Private _Obs_banco_W As WhereParameter = Nothing
		Private _Digito_banco_W As WhereParameter = Nothing
		Private _Anexos_banco_W As WhereParameter = Nothing
		Private _PrazoCompRec_banco_W As WhereParameter = Nothing

		''' <summary>
		''' Both halves are needed together: clearing only the cache would leave the old conditions
		''' in the Query, and flushing only the Query would leave cached parameters that are no
		''' longer registered, so the next property read would hand back an object the Query no
		''' longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

			_Numero_banco_W = Nothing
			_Nome_banco_W = Nothing
			_Obs_banco_W = Nothing
			_Digito_banco_W = Nothing
			_Anexos_banco_W = Nothing
			_PrazoCompRec_banco_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
		
		''' <summary>
		''' The entity whose Query receives every condition built through this clause.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As  TearOffWhereParameter
	End Class	

	''' <summary>
	''' Created on first use and then kept for the life of the entity, so conditions cached here
	''' carry over from one load to the next unless WhereClauseReset is called.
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
	''' Same caching pattern as WhereClause, but it registers AggregateParameter objects through
	''' AddAggregateParameter, with no table name and no operand.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			
			Me._entity = entity
				
		End Sub
		
		''' <summary>
		''' Built once per aggregate clause; its properties add a new aggregate on every read.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If
		
				Return _tearOff
			End Get
		End Property
			
		#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				
				Me._clause = clause
					
			End Sub
			
	
			''' <summary>
			''' Each read creates a new aggregate for the column and appends it to the Query, so two
			''' reads give two aggregates on the same column.
			''' </summary>
			Public ReadOnly Property Numero_banco() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Numero_banco, Parameters.Numero_banco)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Nome_banco() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Nome_banco, Parameters.Nome_banco)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obs_banco() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_banco, Parameters.Obs_banco)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Digito_banco() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Digito_banco, Parameters.Digito_banco)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_banco() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_banco, Parameters.Anexos_banco)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PrazoCompRec_banco() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PrazoCompRec_banco, Parameters.PrazoCompRec_banco)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached after the first read so repeated use of Aggregate.Numero_banco refers to one
		''' registered aggregate until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Numero_banco() As AggregateParameter 
			Get
				If _Numero_banco_W Is Nothing Then
					_Numero_banco_W = TearOff.Numero_banco
				End If
				Return _Numero_banco_W
			End Get
		End Property

		Public ReadOnly Property Nome_banco() As AggregateParameter 
			Get
				If _Nome_banco_W Is Nothing Then
					_Nome_banco_W = TearOff.Nome_banco
				End If
				Return _Nome_banco_W
			End Get
		End Property

		Public ReadOnly Property Obs_banco() As AggregateParameter 
			Get
				If _Obs_banco_W Is Nothing Then
					_Obs_banco_W = TearOff.Obs_banco
				End If
				Return _Obs_banco_W
			End Get
		End Property

		Public ReadOnly Property Digito_banco() As AggregateParameter 
			Get
				If _Digito_banco_W Is Nothing Then
					_Digito_banco_W = TearOff.Digito_banco
				End If
				Return _Digito_banco_W
			End Get
		End Property

		Public ReadOnly Property Anexos_banco() As AggregateParameter 
			Get
				If _Anexos_banco_W Is Nothing Then
					_Anexos_banco_W = TearOff.Anexos_banco
				End If
				Return _Anexos_banco_W
			End Get
		End Property

		Public ReadOnly Property PrazoCompRec_banco() As AggregateParameter 
			Get
				If _PrazoCompRec_banco_W Is Nothing Then
					_PrazoCompRec_banco_W = TearOff.PrazoCompRec_banco
				End If
				Return _PrazoCompRec_banco_W
			End Get
		End Property

		''' <summary>
		''' Nothing means no aggregate for that column has been registered through this clause since
		''' the last reset.
		''' </summary>
		Private _Numero_banco_W As AggregateParameter = Nothing
		Private _Nome_banco_W As AggregateParameter = Nothing
		Private _Obs_banco_W As AggregateParameter = Nothing
		Private _Digito_banco_W As AggregateParameter = Nothing
		Private _Anexos_banco_W As AggregateParameter = Nothing
		Private _PrazoCompRec_banco_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cache and flushes the Query's aggregates together, for the same reason as
		''' WhereClauseReset: either one alone leaves the cache and the Query out of step.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Numero_banco_W = Nothing
			_Nome_banco_W = Nothing
			_Obs_banco_W = Nothing
			_Digito_banco_W = Nothing
			_Anexos_banco_W = Nothing
			_PrazoCompRec_banco_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
		
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class	

	''' <summary>
	''' One AggregateClause per entity, created lazily like Where.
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

	#Region "JoinClause TearOff"
	''' <summary>
	''' Wraps one JoinParameter; the conditions themselves live in that parameter's JoinConditions
	''' dictionary, so they outlive this wrapper, which JoinsProxy creates anew on every lookup.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause
		Public Sub New(ByVal JParameter As JoinParameter)
			' The wrapped join; every method here changes it directly.
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off is given the JoinParameter itself rather than this clause, so
					' it reads and writes the shared JoinConditions dictionary.
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName As String)

			' Adds a column of the joined table to the result by forwarding to the JoinParameter.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)

		End Sub

		Public Sub ClearResultColumn()

			_joinparameter.ClearResultColumnFromJoinedTable()

		End Sub

		''' <summary>
		''' Empties the dictionary and the local caches together so the properties below cannot
		''' return a condition that is no longer in the join; being Protected, only derived code can
		''' call it.
		''' </summary>
		Protected Sub ClearJoinConditions()

			_joinparameter.JoinConditions.Clear()
			_Numero_banco_J = Nothing
			_Nome_banco_J = Nothing
			_Obs_banco_J = Nothing
			_Digito_banco_J = Nothing
			_Anexos_banco_J = Nothing
			_PrazoCompRec_banco_J = Nothing

		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
		Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim ColumnName As String
			Dim jCondition As JoinCondition

			If FromJoinClause Is Nothing Then
				' With no source clause the bare column name is used, the same string the tear-off
				' properties below look up, so both routes reach one shared condition.
				ColumnName = ColumnParameter.Name.Replace("@","")
			Else
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If

			' When the key is already present the existing condition is returned and the Operand
			' argument is ignored, so a second call cannot change the operand of the first.
			If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				jCondition = _joinparameter.JoinConditions(ColumnName)
			Else
				' Unlike the tear-off properties, this passes Nothing rather than "Bancos" as the
				' last constructor argument.
				jCondition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jCondition)
			End If

			Return jCondition
		End Function
		''' <summary>
		''' The first read finds or creates the condition through TearOff, and the result is cached
		''' in this wrapper only; a wrapper from a later Joins lookup finds the same condition again
		''' through the dictionary.
		''' </summary>
		Public ReadOnly Property Numero_banco() As JoinCondition
			Get
				If _Numero_banco_J Is Nothing Then
					_Numero_banco_J = TearOff.Numero_banco
				End If
				Return _Numero_banco_J
			End Get
		End Property

		Public ReadOnly Property Nome_banco() As JoinCondition
			Get
				If _Nome_banco_J Is Nothing Then
					_Nome_banco_J = TearOff.Nome_banco
				End If
				Return _Nome_banco_J
			End Get
		End Property

		Public ReadOnly Property Obs_banco() As JoinCondition
			Get
				If _Obs_banco_J Is Nothing Then
					_Obs_banco_J = TearOff.Obs_banco
				End If
				Return _Obs_banco_J
			End Get
		End Property

		Public ReadOnly Property Digito_banco() As JoinCondition
			Get
				If _Digito_banco_J Is Nothing Then
					_Digito_banco_J = TearOff.Digito_banco
				End If
				Return _Digito_banco_J
			End Get
		End Property

		Public ReadOnly Property Anexos_banco() As JoinCondition
			Get
				If _Anexos_banco_J Is Nothing Then
					_Anexos_banco_J = TearOff.Anexos_banco
				End If
				Return _Anexos_banco_J
			End Get
		End Property

		Public ReadOnly Property PrazoCompRec_banco() As JoinCondition
			Get
				If _PrazoCompRec_banco_J Is Nothing Then
					_PrazoCompRec_banco_J = TearOff.PrazoCompRec_banco
				End If
				Return _PrazoCompRec_banco_J
			End Get
		End Property

		''' <summary>
		''' Per-wrapper caches; Nothing means this wrapper has not yet fetched that column's
		''' condition.
		''' </summary>
		Private _Numero_banco_J As JoinCondition = Nothing
		Private _Nome_banco_J As JoinCondition = Nothing
		Private _Obs_banco_J As JoinCondition = Nothing
		Private _Digito_banco_J As JoinCondition = Nothing
		Private _Anexos_banco_J As JoinCondition = Nothing
		Private _PrazoCompRec_banco_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffJoinParameter
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
			''' <summary>
			''' Looks up the key "Numero_banco" and creates an equality condition tagged with the
			''' table name only when it is absent, so repeated reads never add a duplicate.
			''' </summary>
			Public ReadOnly Property Numero_banco() As JoinCondition
				Get
					Dim jCondition As JoinCondition
					' The key is written as a literal equal to ColumnNames.Numero_banco; renaming
					' the constant without this string would make every read add a new condition.
					If _clause.JoinConditions.ContainsKey("Numero_banco") Then
						jCondition = _clause.JoinConditions("Numero_banco")
					Else
						' The empty third argument and the Nothing sixth argument match
						' AddJoinCondition; only the last argument differs.
						jCondition = New JoinCondition(ColumnNames.Numero_banco, Parameters.Numero_banco, "", WhereParameter.Operand.Equal, False, Nothing, "Bancos")
						_clause.AddJoinCondition(jCondition)
					End If
					Return jCondition
				End Get
			End Property
			Public ReadOnly Property Nome_banco() As JoinCondition
				Get
					Dim jCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey("Nome_banco") Then
						jCondition = _clause.JoinConditions("Nome_banco")
					Else
						jCondition = New JoinCondition(ColumnNames.Nome_banco, Parameters.Nome_banco, "", WhereParameter.Operand.Equal, False, Nothing, "Bancos")
						_clause.AddJoinCondition(jCondition)
					End If
					Return jCondition
				End Get
			End Property
			Public ReadOnly Property Obs_banco() As JoinCondition
				Get
					Dim jCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey("Obs_banco") Then
						jCondition = _clause.JoinConditions("Obs_banco")
					Else
						jCondition = New JoinCondition(ColumnNames.Obs_banco, Parameters.Obs_banco, "", WhereParameter.Operand.Equal, False, Nothing, "Bancos")
						_clause.AddJoinCondition(jCondition)
					End If
					Return jCondition
				End Get
			End Property
			Public ReadOnly Property Digito_banco() As JoinCondition
				Get
					Dim jCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey("Digito_banco") Then
						jCondition = _clause.JoinConditions("Digito_banco")
					Else
						jCondition = New JoinCondition(ColumnNames.Digito_banco, Parameters.Digito_banco, "", WhereParameter.Operand.Equal, False, Nothing, "Bancos")
						_clause.AddJoinCondition(jCondition)
					End If
					Return jCondition
				End Get
			End Property
			Public ReadOnly Property Anexos_banco() As JoinCondition
				Get
					Dim jCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey("Anexos_banco") Then
						jCondition = _clause.JoinConditions("Anexos_banco")
					Else
						jCondition = New JoinCondition(ColumnNames.Anexos_banco, Parameters.Anexos_banco, "", WhereParameter.Operand.Equal, False, Nothing, "Bancos")
						_clause.AddJoinCondition(jCondition)
					End If
					Return jCondition
				End Get
			End Property
			Public ReadOnly Property PrazoCompRec_banco() As JoinCondition
				Get
					Dim jCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey("PrazoCompRec_banco") Then
						jCondition = _clause.JoinConditions("PrazoCompRec_banco")
					Else
						jCondition = New JoinCondition(ColumnNames.PrazoCompRec_banco, Parameters.PrazoCompRec_banco, "", WhereParameter.Operand.Equal, False, Nothing, "Bancos")
						_clause.AddJoinCondition(jCondition)
					End If
					Return jCondition
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
	End Class

	''' <summary>
	''' An indexed view over the registered joins that returns a new JoinClause each time, or
	''' Nothing for an unknown alias, so callers must test the result before using it.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					' Every lookup builds a fresh wrapper around the stored JoinParameter, so
					' state cached in a JoinClause does not survive between two lookups of the
					' same alias.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

	''' <summary>
	''' Nothing until Joins is first read.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' On the first read the proxy is created and handed to the Query with SetJoins; later reads
	''' return that same proxy, so joins added through it are the ones the Query sees.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then

				_joins = New JoinsProxy
				MyBase.Query.SetJoins(_joins)

			End If

			Return _joins

		End Get
	End Property
	#End Region

	''' <summary>
	''' Only delegates; the overload taking a BancosInfo below calls MyBase.AddNew directly and does
	''' not pass through here.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	Public function LoadAll() As Boolean
		' Builds the text from QuerySource without brackets, unlike the bracketed name in
		' LoadByPrimaryKey and the generated commands.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	End Function

	''' <summary>
	''' The command text is the parameter declarations from CriaDeclaracaoParametros, then the
	''' SELECT, then the primary-key predicate from the base class, with the key value travelling in
	''' parms.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(  Numero_banco As Int16 ) As Boolean
	
		Dim parms As ListDictionary = New ListDictionary()
		Dim sqlWhere As String = ""
		
		parms.Add(Parameters.Numero_banco,Numero_banco)
		Dim cmdTxt As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
		' sqlWhere is still empty at this point, so this line adds nothing after WHERE; the
		' predicate is joined only in the final LoadFromSql call.
		cmdTxt &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
		' Filled after the SELECT text was built, which is why the return statement appends
		' sqlWhere to cmdTxt itself.
		sqlWhere = MyBase.GetWherePrimaryKey() 
		
		
		Return MyBase.LoadFromSql(cmdTxt & sqlWhere,parms)
	End Function

	''' <summary>
	''' Created on first call and then reused, giving each entity one BancosColumnNames for COM
	''' callers.
	''' </summary>
	Public Overloads Function ColumnNamesCOM() As BancosColumnNames
		If bSubColumnNamesCOM Is Nothing Then
			bSubColumnNamesCOM = New BancosColumnNames()
		End If
		Return bSubColumnNamesCOM
	End Function

	''' <summary>
	''' Each typed property passes its MyFields slot and the column name to GetField and reads or
	''' writes the current row through the base class's typed accessor.
	''' </summary>
	Public Overridable Property Numero_banco() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Numero_banco, "Numero_banco"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.Numero_banco, "Numero_banco"), Value)
		End Set
	End Property

	Public Overridable Property Nome_banco() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Nome_banco, "Nome_banco"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Nome_banco, "Nome_banco"), Value)
		End Set
	End Property

	Public Overridable Property Obs_banco() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obs_banco, "Obs_banco"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obs_banco, "Obs_banco"), Value)
		End Set
	End Property

	Public Overridable Property Digito_banco() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Digito_banco, "Digito_banco"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Digito_banco, "Digito_banco"), Value)
		End Set
	End Property

	Public Overridable Property Anexos_banco() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_banco, "Anexos_banco"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_banco, "Anexos_banco"), Value)
		End Set
	End Property

	Public Overridable Property PrazoCompRec_banco() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.PrazoCompRec_banco, "PrazoCompRec_banco"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.PrazoCompRec_banco, "PrazoCompRec_banco"), Value)
		End Set
	End Property


	''' <summary>
	''' A null column reads as an empty string, and writing an empty string marks the column null
	''' instead of storing 0.
	''' </summary>
	Public Overridable Property s_Numero_banco() As String
		Get
			If Me.IsColumnNull("Numero_banco") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Numero_banco, "Numero_banco"))
			End If
		End Get
		Set(ByVal Value As String)
			' VB string equality treats Nothing as equal to an empty string, so assigning Nothing
			' also sets the column to null.
			If String.Empty=Value Then
				Me.SetColumnNull("Numero_banco")
			Else
				' Any other text is converted by SetShortAsString and then stored through the
				' typed Numero_banco setter.
				Me.Numero_banco = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same null mapping for a string column: an empty string and a null column are treated as the
	''' same value in both directions.
	''' </summary>
	Public Overridable Property s_Nome_banco() As String
		Get
			If Me.IsColumnNull("Nome_banco") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Nome_banco, "Nome_banco"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty=Value Then
				Me.SetColumnNull("Nome_banco")
			Else
				Me.Nome_banco = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obs_banco() As String
		Get
			If Me.IsColumnNull("Obs_banco") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obs_banco, "Obs_banco"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty=Value Then
				Me.SetColumnNull("Obs_banco")
			Else
				Me.Obs_banco = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Digito_banco() As String
		Get
			If Me.IsColumnNull("Digito_banco") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Digito_banco, "Digito_banco"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty=Value Then
				Me.SetColumnNull("Digito_banco")
			Else
				Me.Digito_banco = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For this byte column an empty string means null, so the typed Anexos_banco property stays
	''' the only way to store 0.
	''' </summary>
	Public Overridable Property s_Anexos_banco() As String
		Get
			If Me.IsColumnNull("Anexos_banco") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_banco, "Anexos_banco"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty=Value Then
				Me.SetColumnNull("Anexos_banco")
			Else
				Me.Anexos_banco = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_PrazoCompRec_banco() As String
		Get
			If Me.IsColumnNull("PrazoCompRec_banco") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.PrazoCompRec_banco, "PrazoCompRec_banco"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty=Value Then
				Me.SetColumnNull("PrazoCompRec_banco")
			Else
				Me.PrazoCompRec_banco = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property


	''' <summary>
	''' The column list and the ? placeholders both come from the parameters that CreateParameters
	''' appended, in the same order, so each positional placeholder binds to the right column.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		
		Dim cmd As UAUADODB.Command = New CommandClass()
		Dim pNames As New System.Text.StringBuilder
		Dim vNames As New System.Text.StringBuilder
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)
		Dim pms As Parameter
		For Each pms In cmd.Parameters
			' The bracketed column name is the parameter name without its @ sign, for example
			' "@Nome_banco" becomes "[Nome_banco],".
			pNames.Append("[" +  pms.Name.Replace("@","") + "],")
			vNames.Append("?,")
		Next
		
		' ToString(0, Length - 1) drops the trailing comma; with six parameters this gives six
		' bracketed names and "?,?,?,?,?,?".
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ",Me.QuerySource, pNames.ToString(0,pNames.Length - 1), vNames.ToString(0,vNames.Length -1))
		
		Return cmd
		
	End Function
	

	''' <summary>
	''' All six parameters are appended, and the SET and WHERE text is left to GetSQLUpdate, which
	''' receives that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		
		Dim cmd As UAUADODB.Command = New CommandClass()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)
		
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
		
	End Function
	
	''' <summary>
	''' Only the key parameter is appended; the declaration text comes first, then the DELETE, then
	''' the base class's primary-key predicate.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sqlClause As New System.Text.StringBuilder
		Dim cmd As UAUADODB.Command = New CommandClass()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Numero_banco)
		cmd.CommandText =  UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		Dim stringSql As String = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " 
		stringSql = stringSql & MyBase.GetWherePrimaryKey()
		cmd.CommandText = stringSql
		
		Return cmd
		
	End Function

	''' <summary>
	''' The order here sets both the INSERT column order and the placeholder binding; a parameter
	''' added here also becomes an inserted and updated column.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		
		cmd.Parameters.Append(Parameters.Numero_banco)
		cmd.Parameters.Append(Parameters.Nome_banco)
		cmd.Parameters.Append(Parameters.Obs_banco)
		cmd.Parameters.Append(Parameters.Digito_banco)
		cmd.Parameters.Append(Parameters.Anexos_banco)
		cmd.Parameters.Append(Parameters.PrazoCompRec_banco)
	 
	End Sub

	''' <summary>
	''' The single key column; it matches the one parameter that LoadByPrimaryKey and
	''' GetDeleteCommand supply.
	''' </summary>
	Protected overloads Overrides Function GetPrimaryKeyFields() As String()
		
		Dim Keys As String() = {  "Numero_banco"}
		
		Return Keys 

	End Function

	#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter again on every read, with VarChar sizes of 20, 50
	''' and 1 and a size of 0 for the numeric types.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class Parameters
	
		Public Shared ReadOnly Property Numero_banco As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Numero_banco",SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Nome_banco As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Nome_banco",SqlDbType.VarChar, 20)
			End Get
		End Property
		
		Public Shared ReadOnly Property Obs_banco As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obs_banco",SqlDbType.VarChar, 50)
			End Get
		End Property
		
		Public Shared ReadOnly Property Digito_banco As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Digito_banco",SqlDbType.VarChar, 1)
			End Get
		End Property
		
		Public Shared ReadOnly Property Anexos_banco As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_banco",SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property PrazoCompRec_banco As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PrazoCompRec_banco",SqlDbType.TinyInt, 0)
			End Get
		End Property
		
	End Class
	#End Region	

	#Region "ColumnNames"
	''' <summary>
	''' The TearOffJoinParameter lookups repeat these strings as literals, so a change here must be
	''' made there too.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class ColumnNames
		
		Public Const Numero_banco As String = "Numero_banco"
		Public Const Nome_banco As String = "Nome_banco"
		Public Const Obs_banco As String = "Obs_banco"
		Public Const Digito_banco As String = "Digito_banco"
		Public Const Anexos_banco As String = "Anexos_banco"
		Public Const PrazoCompRec_banco As String = "PrazoCompRec_banco"

	End Class
	#End Region	

	#Region "Fields Struct"
	''' <summary>
	''' One Field slot per column, passed to GetField on every typed read and write.
	''' </summary>
	Private Class MyFields
		Public Property Numero_banco As Field
		Public Property Nome_banco As Field
		Public Property Obs_banco As Field
		Public Property Digito_banco As Field
		Public Property Anexos_banco As Field
		Public Property PrazoCompRec_banco As Field

	End Class
	#End Region	

	''' <summary>
	''' One MyFields per entity, shared by every typed property.
	''' </summary>
	Private fields As New MyFields()

	#Region "BancosColumnNames"
	''' <summary>
	''' Exposes the same column-name constants as instance properties for COM clients.
	''' </summary>
	<ComClass()> _
	Public Class BancosColumnNames
		Public ReadOnly Property Numero_banco() As String
			Get
				Return ColumnNames.Numero_banco
			End Get
		End Property
		Public ReadOnly Property Nome_banco() As String
			Get
				Return ColumnNames.Nome_banco
			End Get
		End Property
		Public ReadOnly Property Obs_banco() As String
			Get
				Return ColumnNames.Obs_banco
			End Get
		End Property
		Public ReadOnly Property Digito_banco() As String
			Get
				Return ColumnNames.Digito_banco
			End Get
		End Property
		Public ReadOnly Property Anexos_banco() As String
			Get
				Return ColumnNames.Anexos_banco
			End Get
		End Property
		Public ReadOnly Property PrazoCompRec_banco() As String
			Get
				Return ColumnNames.PrazoCompRec_banco
			End Get
		End Property
	End Class
	#End Region	

	Private bSubColumnNamesCOM As BancosColumnNames

	''' <summary>
	''' Moves to the zero-based row Index by rewinding and then calling MoveNext Index times; Index
	''' 3 gives three moves and lands on the fourth row, and any Index of 0 or less stays on the
	''' first row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim count As Integer = 0

		' An Index past the end rewinds and then makes RowCount - 1 moves from the first row.
		' Any Index of RowCount or more lands in the same place.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' With RowCount 5 and Index 9 the loop runs for count 0 to 3, four moves, ending on
			' the fifth row; with RowCount 0 it runs no times.
			For count = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		Else
			If Index <= 0 Then
				MyBase.Rewind()
			Else
				MyBase.Rewind()
				For count = 0 To Index - 1
					MyBase.MoveNext()
				Next
			End If
		End If
	End Sub

#Region " NOVOS - [INÌCIO]"

	'****************************************************************************
	'VALIDA DADOS PARA INSERT E UPDATE
	'****************************************************************************
	Private Sub ValidaDados(ByVal objBancosInfo As BancosInfo)

		' Currently the only check is the required-field test; the Catch rethrows the exception
		' unchanged.
		Try
			'-----------------------
			ValidaDadosNotNull(objBancosInfo)

		Catch ExceptionVO As Exception
			Throw 'Repassa a exceção
		End Try
	End Sub

	'****************************************************************************
	'VALIDA DADOS PARA DELETE
	'****************************************************************************
	Private Sub ValidaDELETE(ByVal Numero_banco As Int16)


	End Sub


	'****************************************************************************
	'VERIFICA SE OS ITENS OBRIGATORIOS ESTAO INFORMADOS
	'****************************************************************************
	Private Sub ValidaDadosNotNull(ByVal objBancosInfo As BancosInfo)

		' Collects the names of missing required columns, each followed by a comma; a missing
		' Nome_banco gives "Nome_banco,".
		Dim strDadosNull As String = ""

		Try
			'VERIFICA SE TODOS OS DADOS OBRIGATORIOS ESTAO PREENCHIDOS
			If objBancosInfo.Nome_banco Is Nothing Then
				' Nome_banco is the only column checked, and only for Nothing, so an empty string
				' passes.
				strDadosNull = strDadosNull & ColumnNames.Nome_banco & ","
			End If

			'-----------------------
			'LANCA EXECAO, CASO ALGUM VALOR NULL SEJA IDENTIFICADO NOS TESTES ACIMA 
			If strDadosNull = "" Then Exit Sub
			' Reached only when at least one name was collected, and carries the collected list as
			' its second argument.
			Throw New ExceptionValoresInvalidos("", strDadosNull)


		Catch ExceptionVO As Exception
			Throw 'Repassa a exceção
		End Try

	End Sub

	'****************************************************************************
	'ADICIONAR NOVO BANCO (COMO POSICIONADO) 
	'****************************************************************************
	Public Overloads Sub AddNew(ByVal objBancosInfo As BancosInfo)

		' When rows are loaded, the new values go into an existing row with the same key if
		' FindByPrimaryKey finds one, and into a new row only when it does not; with no rows
		' loaded a new row is always added.
		Try

			'VERIFICA DADOS
			ValidaDados(objBancosInfo)

			'-----------------------
			'VERIFICA SE EXISTE ALGUM REGISTRO DA TABELA
			If (MyBase.RowCount <> 0) Then
				'CASO EXISTA, É EFETUADA UMA BUSCA PARA CONFERENCIA DE REGISTROS DUPLICADOS
				MyBase.FindByPrimaryKey(objBancosInfo)

				'-----------------------
				'SE O REGISTRO NÃO EXISTE
				If (Me.DefaultView.EOF) Then
					' When the key already exists no row is added, and the assignments below
					' overwrite the found row instead.
					MyBase.AddNew()         'ADICIONA UM NOVO REGISTRO NA TABELA
				End If
			Else
				'-----------------------
				'CASO NÃO EXISTA, SIGNIFICA QUE É POSSÍVEL INSERIR O NOVO REGISTRO
				MyBase.AddNew()
			End If

			'-----------------------
			'INSERINDO OS VALORES NA LINHA QUE ESTA POSICIONADO


			Numero_banco = objBancosInfo.Numero_banco
			' The key and Nome_banco are copied without a null test, since Nome_banco was already
			' checked by ValidaDados.
			Nome_banco = objBancosInfo.Nome_banco

			' A null in the info object is carried over as a null column rather than as the
			' property's default value.
			If objBancosInfo.IsColumnNull(objBancosInfo.ColumnNames.Obs_banco) Then
				MyBase.SetColumnNull(objBancosInfo.ColumnNames.Obs_banco)
			Else
				Obs_banco = objBancosInfo.Obs_banco
			End If

			If objBancosInfo.IsColumnNull(objBancosInfo.ColumnNames.Digito_banco) Then
				MyBase.SetColumnNull(objBancosInfo.ColumnNames.Digito_banco)
			Else
				Digito_banco = objBancosInfo.Digito_banco
			End If

			If objBancosInfo.IsColumnNull(objBancosInfo.ColumnNames.Anexos_banco) Then
				MyBase.SetColumnNull(objBancosInfo.ColumnNames.Anexos_banco)
			Else
				Anexos_banco = objBancosInfo.Anexos_banco
			End If

			If objBancosInfo.IsColumnNull(objBancosInfo.ColumnNames.PrazoCompRec_banco) Then
				MyBase.SetColumnNull(objBancosInfo.ColumnNames.PrazoCompRec_banco)
			Else
				PrazoCompRec_banco = objBancosInfo.PrazoCompRec_banco
			End If


		Catch ExceptionVO As Exception
			Throw    'Repassa a exceção
		End Try

	End Sub

	'****************************************************************************
	'INSERIR UMA NOVA LINHA NA TABELA BANCOS 
	'USANDO UM OBJETO BancosInfo 
	'****************************************************************************
	Public Sub Insert(ByVal objBancosInfo As BancosInfo)

		' Validation runs first, so a missing required value throws before MyBase.Insert is
		' reached.
		Try

			'-----------------------
			'VERIFICA DADOS
			ValidaDados(objBancosInfo)

			'-----------------------
			'INSERE UMA NOVA LINHA NA TABELA BANCOS 
			'USANDO UM OBJETO BancosInfo 
			MyBase.Insert(objBancosInfo)

		Catch ExceptionVO As Exception
			Throw 'Repassa a exceção
		End Try

	End Sub

	'****************************************************************************
	'ATUALIZAR LINHA CORRENTE 
	'USANDO UM OBJETO BancosInfo 
	'****************************************************************************
	Public Sub Alter(ByVal objBancosInfo As BancosInfo)
		' Validates the same way as Insert before the base class changes the current row.
		Try

			'- VERIFICA DADOS
			ValidaDados(objBancosInfo)

			'-----------------------
			'ALTERA A LINHA ATUAL COM OS VALORES DE UM OBJETO BancosInfo 
			MyBase.Alter(objBancosInfo)

		Catch ExceptionVO As Exception
			Throw 'Repassa a exceção
		End Try

	End Sub

	'****************************************************************************
	'DELETAR BANCO
	'****************************************************************************
	Public Sub Delete(ByVal Numero_banco As Int16)


		' Builds a BancosInfo that carries only the key and passes it to the overload below, which
		' does the work.
		Try

			'-----------------------
			'VERIFICA DADOS
			ValidaDELETE(Numero_banco)

			Dim objBancosInfo As New BancosInfo

			'--------------
			objBancosInfo.Numero_banco = Numero_banco

			Me.Delete(objBancosInfo)

		Catch ExceptionVO As Exception
			Throw 'Repassa a exceção
		End Try

	End Sub

	'****************************************************************************
	'DELETAR UMA LINHA DA TABELA DE BANCOS 
	'USANDO UM OBJETO BancosInfo COMO ARGUMENTO 
	'****************************************************************************
	Public Sub Delete(ByVal objBancosInfo As BancosInfo)
		Dim Bancos As New Bancos

		Try


			'-----------------------
			'VERIFICA DADOS
			ValidaDELETE(objBancosInfo.Numero_banco)

			'-----------------------
			'DELETA UMA LINHA DA TABELA DE BANCOS 
			'USANDO UM OBJETO BancosInfo COMO ARGUMENTO 
			MyBase.Delete(objBancosInfo)

			' With rows loaded, the deleted row is also removed from the in-memory view; the
			' search moves the view, so position and filter are saved before it and restored
			' after.
			If (MyBase.RowCount <> 0) Then

				'SALVA FILTRO 
				MyBase.ArmazenarPosicaoEFiltro()

				'EXCLUI O ITEM DA INTERFACE COM OO USUARIO
				Dim objBancosInfoAux As New BancosInfo

				' The search object carries only the key, which is all FindByPrimaryKey is given
				' to match on.
				objBancosInfoAux.Numero_banco = objBancosInfo.Numero_banco
				MyBase.FindByPrimaryKey(objBancosInfoAux)

				'----------------
				If Not Me.DefaultView.EOF Then

					' Removes and accepts only the current row, the one found above, so other rows
					' and their pending edits stay as they were.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)

				End If

				'RESTAURA FILTRO 
				MyBase.RestaurarPosicaoFiltro()

			End If

		Catch ExceptionVO As Exception
			Throw 'Repassa a exceção
		End Try

	End Sub

	'****************************************************************************
	'MAPEIA 
	'PEGA TODOS OS DADOS DO REGISTRO CORRENTE E COLOCA NO TIPO ESPECIAL BancosInfo 
	'****************************************************************************
	Public Function GetInfoData() As BancosInfo
		' Numero_banco and Nome_banco are copied without a null test, while each nullable column
		' is copied only when not null, so those properties of the returned object keep their own
		' unset state.
		Dim objBancosInfo As New BancosInfo

		' EOF or BOF is true when no row is current. In that case a new BancosInfo is
		' returned with none of its fields copied.
		If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then

			objBancosInfo.Numero_banco = Numero_banco
			objBancosInfo.Nome_banco = Nome_banco

			If Not IsColumnNull("Obs_banco") Then
				objBancosInfo.Obs_banco = Obs_banco
			End If

			If Not IsColumnNull("Digito_banco") Then
				objBancosInfo.Digito_banco = Digito_banco
			End If

			If Not IsColumnNull("Anexos_banco") Then
				objBancosInfo.Anexos_banco = Anexos_banco
			End If

			If Not IsColumnNull("PrazoCompRec_banco") Then
				objBancosInfo.PrazoCompRec_banco = PrazoCompRec_banco
			End If

		End If

		Return objBancosInfo

	End Function

	'****************************************************************************
#End Region ' [FIM]

End Class
