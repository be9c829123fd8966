' Maps the FormTipoPesq table onto an ADO recordset entity built on SqlClientEntity, with four
' columns and a key made of CodFrm_ftp plus NumForm_ftp. Typed and string properties read and
' write the current row. The nested Where, Aggregate and Join helpers register parameters on the
' shared Query object that the base class runs. Load methods and the overridden command builders
' produce SQL text from QuerySource, and their positional parameters come in fixed orders. AddNew,
' Insert and Alter validate a FormTipoPesqInfo before passing it on, and Delete also removes the
' matching loaded row.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Microsoft.VisualBasic
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


''' <summary>
''' Declared MustInherit, so it is used through a derived class and cannot be created directly.
''' </summary>
Public MustInherit Class _FormTipoPesq
	Inherits Talledex.UAU.DAL.SqlClientEntity

	Public Sub New()
		' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert and delete
		' builders and every where parameter, so changing it retargets all of them at once.
		Me.QuerySource = "FormTipoPesq"
	End Sub

#Region "Where Clause"
	''' <summary>
	''' Builds filter conditions for the owning entity; each column property returns a
	''' WhereParameter that is already registered on the entity's Query.
	''' </summary>
	<ComVisible(False)>
    Public Class WhereClause

		''' <summary>
		''' The entity is kept so that tear-offs can reach its Query and QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub

#Region "TearOff's"
		''' <summary>
		''' Unlike the cached properties on WhereClause, every read here creates and registers a new
		''' equality parameter, so reading NumForm_ftp twice adds two conditions on that column;
		''' this is the way to filter one column more than once.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumForm_ftp() As Talledex.UAU.DAL.WhereParameter
				Get
					' The column constant and the matching typed parameter from Parameters are
					' paired, so the condition binds with the same type and size used by the
					' insert and delete commands.
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumForm_ftp, Parameters.NumForm_ftp, WhereParameter.Operand.Equal)
					' The parameter is registered under the entity's QuerySource as well as
					' returned, so the caller can keep configuring the object it gets back.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property UsrCad_ftp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ftp, Parameters.UsrCad_ftp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property DataCad_ftp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataCad_ftp, Parameters.DataCad_ftp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property CodFrm_ftp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodFrm_ftp, Parameters.CodFrm_ftp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property


			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' The first read creates and registers the parameter through TearOff and caches it. Later
		''' reads return that same object and add no further condition until WhereClauseReset runs.
		''' </summary>
		Public ReadOnly Property NumForm_ftp() As Talledex.UAU.DAL.WhereParameter
			Get
				If _NumForm_ftp_W Is Nothing Then
					_NumForm_ftp_W = TearOff.NumForm_ftp
				End If
				Return _NumForm_ftp_W
			End Get
		End Property
		
		Public ReadOnly Property UsrCad_ftp() As Talledex.UAU.DAL.WhereParameter
			Get
				If _UsrCad_ftp_W Is Nothing Then
					_UsrCad_ftp_W = TearOff.UsrCad_ftp
				End If
				Return _UsrCad_ftp_W
			End Get
		End Property
		
		Public ReadOnly Property DataCad_ftp() As Talledex.UAU.DAL.WhereParameter
			Get
				If _DataCad_ftp_W Is Nothing Then
					_DataCad_ftp_W = TearOff.DataCad_ftp
				End If
				Return _DataCad_ftp_W
			End Get
		End Property
		
		Public ReadOnly Property CodFrm_ftp() As Talledex.UAU.DAL.WhereParameter
			Get
				If _CodFrm_ftp_W Is Nothing Then
					_CodFrm_ftp_W = TearOff.CodFrm_ftp
				End If
				Return _CodFrm_ftp_W
			End Get
		End Property
		
	
		''' <summary>
		''' A single tear-off is created lazily for each WhereClause and bound to it.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Both steps are needed. Clearing only the cache would leave old conditions in the query,
		''' and flushing only the query would let the cached properties hand back parameters that
		''' are no longer part of it.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumForm_ftp_W = Nothing
			_UsrCad_ftp_W = Nothing
			_DataCad_ftp_W = Nothing
			_CodFrm_ftp_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _NumForm_ftp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _UsrCad_ftp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DataCad_ftp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodFrm_ftp_W As Talledex.UAU.DAL.WhereParameter = Nothing

		Private _tearOff As TearOffWhereParameter
	Private _entity As Talledex.UAU.DAL.BusinessEntity
End Class	

#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Follows the same lazy and cached pattern as WhereClause, but for aggregate parameters, which
	''' carry no operand.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub
		
#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each read adds another aggregate on the column, while the cached properties of
		''' AggregateClause add one at most.
		''' </summary>
		<ComVisible(False)>
    	Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property NumForm_ftp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumForm_ftp, Parameters.NumForm_ftp)
					' Aggregates are registered without the QuerySource that where parameters
					' carry.
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property UsrCad_ftp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ftp, Parameters.UsrCad_ftp)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property DataCad_ftp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ftp, Parameters.DataCad_ftp)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property CodFrm_ftp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CodFrm_ftp, Parameters.CodFrm_ftp)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
#End Region	

		''' <summary>
		''' The first read registers the aggregate and later reads reuse it, until
		''' AggregateClauseReset clears the cache.
		''' </summary>
		Public ReadOnly Property NumForm_ftp() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _NumForm_ftp_W Is Nothing Then
					_NumForm_ftp_W = TearOff.NumForm_ftp
				End If
				Return _NumForm_ftp_W
			End Get
		End Property
		
		Public ReadOnly Property UsrCad_ftp() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _UsrCad_ftp_W Is Nothing Then
					_UsrCad_ftp_W = TearOff.UsrCad_ftp
				End If
				Return _UsrCad_ftp_W
			End Get
		End Property
		
		Public ReadOnly Property DataCad_ftp() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DataCad_ftp_W Is Nothing Then
					_DataCad_ftp_W = TearOff.DataCad_ftp
				End If
				Return _DataCad_ftp_W
			End Get
		End Property
		
		Public ReadOnly Property CodFrm_ftp() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CodFrm_ftp_W Is Nothing Then
					_CodFrm_ftp_W = TearOff.CodFrm_ftp
				End If
				Return _CodFrm_ftp_W
			End Get
		End Property
		
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Clears the cached aggregates and flushes them from the query, for the same reasons as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumForm_ftp_W = Nothing
		_UsrCad_ftp_W = Nothing
		_DataCad_ftp_W = Nothing
		_CodFrm_ftp_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _NumForm_ftp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _UsrCad_ftp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DataCad_ftp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _CodFrm_ftp_W As Talledex.UAU.DAL.AggregateParameter = Nothing

		Private _tearOff As TearOffAggregateParameter

		Private _entity As Talledex.UAU.DAL.BusinessEntity
	End Class	

#End Region	

	'Esta parte esta duplicada no caso de querer que esta classe implemente Join.
	'Tem que configura-lo como abstrata na criação do Framework.
	#Region "Esta parte esta duplicada no caso de querer que esta classe implemente Join"

#Region "JoinClause"
	''' <summary>
	''' Wraps an external JoinParameter rather than this entity. Conditions live in that parameter's
	''' JoinConditions dictionary, keyed by column text.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause

		'Construtor Normal.
		Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
			Me._joinparameter = JParameter
		End Sub

#Region "JoinParameter TearOff's"
		''' <summary>
		''' Each property first looks up its column name in JoinConditions, so a join condition
		''' exists at most once per key.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub
		
			'Coluna NumForm_ftp from Table FormTipoPesq
			Public ReadOnly Property NumForm_ftp() As Talledex.UAU.DAL.JoinCondition
				Get
					'É um prefixo pra evitar que a coluna tenha mesmo nome a cima.
					Dim Args as String = "NumForm_ftp"

					'Verifica existencia do Join.
					If (Me._clause.JoinConditions.ContainsKey(Args)) Then
						' An existing key returns the stored condition, so repeated reads never
						' add a duplicate.
						Return Me._clause.JoinConditions(Args)
					End If
					
					' New conditions use equality and are tagged with the table name
					' "FormTipoPesq", whereas AddJoinCondition passes Nothing for the table.
					Dim _jConditions As Talledex.UAU.DAL.JoinCondition = new JoinCondition(Args, Parameters.NumForm_ftp, "", WhereParameter.Operand.Equal, False, Nothing, "FormTipoPesq")
					Me._clause.AddJoinCondition(_jConditions)
					Return _jConditions
				End Get
			End Property

			'Coluna UsrCad_ftp from Table FormTipoPesq
			Public ReadOnly Property UsrCad_ftp() As Talledex.UAU.DAL.JoinCondition
				Get
					'É um prefixo pra evitar que a coluna tenha mesmo nome a cima.
					Dim Args as String = "UsrCad_ftp"

					'Verifica existencia do Join.
					If (Me._clause.JoinConditions.ContainsKey(Args)) Then
						Return Me._clause.JoinConditions(Args)
					End If
					
					Dim _jConditions As Talledex.UAU.DAL.JoinCondition = new JoinCondition(Args, Parameters.UsrCad_ftp, "", WhereParameter.Operand.Equal, False, Nothing, "FormTipoPesq")
					Me._clause.AddJoinCondition(_jConditions)
					Return _jConditions
				End Get
			End Property

			'Coluna DataCad_ftp from Table FormTipoPesq
			Public ReadOnly Property DataCad_ftp() As Talledex.UAU.DAL.JoinCondition
				Get
					'É um prefixo pra evitar que a coluna tenha mesmo nome a cima.
					Dim Args as String = "DataCad_ftp"

					'Verifica existencia do Join.
					If (Me._clause.JoinConditions.ContainsKey(Args)) Then
						Return Me._clause.JoinConditions(Args)
					End If
					
					Dim _jConditions As Talledex.UAU.DAL.JoinCondition = new JoinCondition(Args, Parameters.DataCad_ftp, "", WhereParameter.Operand.Equal, False, Nothing, "FormTipoPesq")
					Me._clause.AddJoinCondition(_jConditions)
					Return _jConditions
				End Get
			End Property

			'Coluna CodFrm_ftp from Table FormTipoPesq
			Public ReadOnly Property CodFrm_ftp() As Talledex.UAU.DAL.JoinCondition
				Get
					'É um prefixo pra evitar que a coluna tenha mesmo nome a cima.
					Dim Args as String = "CodFrm_ftp"

					'Verifica existencia do Join.
					If (Me._clause.JoinConditions.ContainsKey(Args)) Then
						Return Me._clause.JoinConditions(Args)
					End If
					
					Dim _jConditions As Talledex.UAU.DAL.JoinCondition = new JoinCondition(Args, Parameters.CodFrm_ftp, "", WhereParameter.Operand.Equal, False, Nothing, "FormTipoPesq")
					Me._clause.AddJoinCondition(_jConditions)
					Return _jConditions
				End Get
			End Property

			Private _clause As Talledex.UAU.DAL.JoinParameter
		End Class
#End Region	

		'Adiciona a condição de JoinOutra tabela com Join dessa
		'ColumnParameter é a Parametro da coluna da tabella atual que vai ser Joinada
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			' Links a column of another joined table to this join. For example, a ColumnParameter
			' named "@CodFrm_ftp" with a FromJoinClause whose alias is F gives the key
			' "[F].[CodFrm_ftp]"; with no FromJoinClause the key is just "CodFrm_ftp".
			Dim ColumnName As String

			'Prefixa com Alias da Tabela join a coluna a ser culado no Join.
			If FromJoinClause Is Nothing Then
				ColumnName = ColumnParameter.Name.Replace("@","")
			Else
				ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
			End If

			' When the key already exists, the stored condition is returned and the Operand passed
			' in is ignored.
			If (Me._joinparameter.JoinConditions.ContainsKey(ColumnName)) Then
				Return Me._joinparameter.JoinConditions(ColumnName)
			End If
			
			Dim _jParameter As JoinCondition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition(_jParameter)
			
			Return _jParameter
		End Function

		''' <summary>
		''' Result columns are kept on the shared JoinParameter, so they outlive this JoinClause
		''' wrapper.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		'Limpa a condição de Join com outre tabela
		Protected Sub ClearJoinConditions()
			' Clears the dictionary and the cached conditions together, so the next property read
			' builds a fresh condition instead of returning one that was dropped.
			Me._joinparameter.JoinConditions.Clear()
			Me._NumForm_ftp_J = Nothing
			Me._UsrCad_ftp_J = Nothing
			Me._DataCad_ftp_J = Nothing
			Me._CodFrm_ftp_J = Nothing
		End Sub

		''' <summary>
		''' The cache belongs to this JoinClause instance. JoinsProxy builds a new wrapper on every
		''' lookup, so deduplication across wrappers depends on the dictionary check in the
		''' tear-off.
		''' </summary>
		Public ReadOnly Property NumForm_ftp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _NumForm_ftp_J Is Nothing Then
					_NumForm_ftp_J = TearOff.NumForm_ftp
				End If
				Return _NumForm_ftp_J
			End Get
		End Property
		
		Public ReadOnly Property UsrCad_ftp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _UsrCad_ftp_J Is Nothing Then
					_UsrCad_ftp_J = TearOff.UsrCad_ftp
				End If
				Return _UsrCad_ftp_J
			End Get
		End Property
		
		Public ReadOnly Property DataCad_ftp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _DataCad_ftp_J Is Nothing Then
					_DataCad_ftp_J = TearOff.DataCad_ftp
				End If
				Return _DataCad_ftp_J
			End Get
		End Property
		
		Public ReadOnly Property CodFrm_ftp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _CodFrm_ftp_J Is Nothing Then
					_CodFrm_ftp_J = TearOff.CodFrm_ftp
				End If
				Return _CodFrm_ftp_J
			End Get
		End Property
		
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off is bound to the JoinParameter, not to this wrapper, so
					' tear-offs from different wrappers share one condition dictionary.
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
	
		Private _NumForm_ftp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _UsrCad_ftp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DataCad_ftp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _CodFrm_ftp_J As Talledex.UAU.DAL.JoinCondition = Nothing

		'Objeto para poder gerar a condição de Join.
		'não é basedo em informações do Enity.
		'é um obje5to externo que é passado pelo Enity Principal para Join.
		Private _joinparameter As Talledex.UAU.DAL.JoinParameter

		'Classe caminho para indicar o Join a criação do Join.
		Private _tearOff As TearOffJoinParameter
	End Class	
#End Region

#Region "Proxy Join Clause"
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns a new JoinClause on each call for a known alias and Nothing for an unknown one,
		''' so callers must check the result.
		''' </summary>
		Default Public ReadOnly Property Condicional(ByVal JoinedAlias As String) AS JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If

				Return Nothing
			End Get
		End Property
	End Class
#End Region	
#End Region	

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
		
				
    Public Function LoadAll() As Boolean

    	' A plain SELECT needs no parameters, so Nothing is passed as the parameter list.
    	Dim listParams As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listParams, CommandTypeEnum.adCmdText)
                
    End Function

	''' <summary>
	''' The key values go into a parameter dictionary in the order CodFrm_ftp, then NumForm_ftp,
	''' which is the order of GetPrimaryKeyFields.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(CodFrm_ftp As String, NumForm_ftp As Short) As Boolean

		Dim listParams As ListDictionary = New ListDictionary()
        Dim _WhereString As String = ""

		Dim strSQL As String

		listParams.Add(_FormTipoPesq.Parameters.CodFrm_ftp, CodFrm_ftp)
		listParams.Add(_FormTipoPesq.Parameters.NumForm_ftp, NumForm_ftp)
		' The declaration text built from the parameters forms the start of the SQL batch, and the
		' SELECT statement follows it.
		strSQL = UAUADODBUtil.CriaDeclaracaoParametros(listParams)

		strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & _WhereString

		' The key filter comes from GetWherePrimaryKey and is appended after the "WHERE" text on
		' the final line.
		_WhereString = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(strSQL & _WhereString, listParams, CommandTypeEnum.adCmdText)

	End Function



		Private tl As FormTipoPesqColumnNames

		''' <summary>
		''' A single COM-visible instance is created lazily, because ColumnNames holds constants
		''' marked ComVisible(False) that COM callers cannot reach.
		''' </summary>
		Public Function ColumnNamesCOM() As FormTipoPesqColumnNames

			If tl Is Nothing Then
				tl = New FormTipoPesqColumnNames()
			End If

			Return tl

		End Function
			
	Public Overridable Property [NumForm_ftp] As Short
	    Get
	        	' GetField receives both the slot from fields and the column name, and its result
	        	' feeds the typed getter.
	        	Return MyBase.GetShort(MyBase.GetField(fields.[NumForm_ftp], ColumnNames.NumForm_ftp))
	    End Get
	    Set
			MyBase.SetShort(MyBase.GetField(fields.[NumForm_ftp], ColumnNames.NumForm_ftp), Value) 	
	    End Set
	End Property
		
			
	Public Overridable Property [UsrCad_ftp] As String
	    Get
	        	Return MyBase.GetString(MyBase.GetField(fields.[UsrCad_ftp], ColumnNames.UsrCad_ftp))
	    End Get
	    Set
			MyBase.SetString(MyBase.GetField(fields.[UsrCad_ftp], ColumnNames.UsrCad_ftp), Value) 	
	    End Set
	End Property
		
			
	Public Overridable Property [DataCad_ftp] As System.DateTime
	    Get
	        	Return MyBase.GetDateTime(MyBase.GetField(fields.[DataCad_ftp], ColumnNames.DataCad_ftp))
	    End Get
	    Set
			MyBase.SetDateTime(MyBase.GetField(fields.[DataCad_ftp], ColumnNames.DataCad_ftp), Value) 	
	    End Set
	End Property
		
			
	Public Overridable Property [CodFrm_ftp] As String
	    Get
	        	Return MyBase.GetString(MyBase.GetField(fields.[CodFrm_ftp], ColumnNames.CodFrm_ftp))
	    End Get
	    Set
			MyBase.SetString(MyBase.GetField(fields.[CodFrm_ftp], ColumnNames.CodFrm_ftp), Value) 	
	    End Set
	End Property
		
			
	''' <summary>
	''' The string form maps a null column to an empty string and back. Setting "" nulls the column,
	''' while "12" goes through SetShortAsString and then the typed setter.
	''' </summary>
	Public Overridable Property s_NumForm_ftp() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumForm_ftp) Then 
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.[NumForm_ftp], ColumnNames.NumForm_ftp))
			End If
		End Get
		Set(ByVal Value As String)
			' Any non-empty text must convert through SetShortAsString; its handling of text that
			' is not a number decides what happens then.
			If (String.Empty = Value) Then
				Me.SetColumnNull(ColumnNames.NumForm_ftp)
			Else
				Me.[NumForm_ftp] = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property
		
			
	''' <summary>
	''' For string columns, an empty string cannot be stored through this property, because it
	''' becomes a database null.
	''' </summary>
	Public Overridable Property s_UsrCad_ftp() As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_ftp) Then 
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.[UsrCad_ftp], ColumnNames.UsrCad_ftp))
			End If
		End Get
		Set(ByVal Value As String)
			If (String.Empty = Value) Then
				Me.SetColumnNull(ColumnNames.UsrCad_ftp)
			Else
				Me.[UsrCad_ftp] = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
		
			
	''' <summary>
	''' A non-empty value is converted by SetDateTimeAsString before the typed setter stores it.
	''' </summary>
	Public Overridable Property s_DataCad_ftp() As String
		Get
			If Me.IsColumnNull(ColumnNames.DataCad_ftp) Then 
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.[DataCad_ftp], ColumnNames.DataCad_ftp))
			End If
		End Get
		Set(ByVal Value As String)
			If (String.Empty = Value) Then
				Me.SetColumnNull(ColumnNames.DataCad_ftp)
			Else
				Me.[DataCad_ftp] = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
		
			
	Public Overridable Property s_CodFrm_ftp() As String
		Get
			If Me.IsColumnNull(ColumnNames.CodFrm_ftp) Then 
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.[CodFrm_ftp], ColumnNames.CodFrm_ftp))
			End If
		End Get
		Set(ByVal Value As String)
			If (String.Empty = Value) Then
				Me.SetColumnNull(ColumnNames.CodFrm_ftp)
			Else
				Me.[CodFrm_ftp] = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
		

		''' <summary>
		''' Created once per entity, so the cached where parameters persist between reads of Where.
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
		''' Created once per entity, so the cached aggregate parameters persist between reads of
		''' Aggregate.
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
    ''' With the four parameters, the text becomes INSERT INTO [FormTipoPesq]
    ''' ([NumForm_ftp],[UsrCad_ftp],[DataCad_ftp],[CodFrm_ftp]) VALUES (?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
    	Dim cmd As Command = New CommandClass()
    	Dim Str1 As System.Text.StringBuilder = New System.Text.StringBuilder
    	Dim Str2 As System.Text.StringBuilder = New System.Text.StringBuilder
    	cmd.CommandType = CommandTypeEnum.adCmdText
    	CreateParameters(cmd)
    	For Each p As Parameter In cmd.Parameters
      		Str1.Append("[")
      		' Column names come from the parameter names with "@" removed, so each parameter must
      		' be named after its column.
      		Str1.Append(p.Name.Replace("@", ""))
	      	Str1.Append("],")

	      	Str2.Append("?,")
    	Next	
		' ToString(0, Length - 1) drops the trailing comma, which depends on CreateParameters
		' having appended at least one parameter.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, Str1.ToString(0, Str1.Length - 1), Str2.ToString(0, Str2.Length - 1))
		Return cmd

    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
    	Dim cmd As Command = New CommandClass()
    	cmd.CommandType = CommandTypeEnum.adCmdText
    	CreateParameters(cmd)
		' The base class builds the UPDATE text from the same four parameters that the insert
		' uses.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim _WhereString As StringBuilder = New StringBuilder()
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

		' Only the key parameters are appended, CodFrm_ftp first and then NumForm_ftp, which
		' matches the order of GetPrimaryKeyFields.
		cmd.Parameters.Append(_FormTipoPesq.Parameters.CodFrm_ftp)
		cmd.Parameters.Append(_FormTipoPesq.Parameters.NumForm_ftp)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The parameter declarations come first, followed by the DELETE statement and its key
		' filter.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
		
		Return cmd

    End Function

    ''' <summary>
    ''' This order fixes which "?" in the INSERT text receives which value, so reordering it changes
    ''' the column each value lands in.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
			cmd.Parameters.Append(_FormTipoPesq.Parameters.NumForm_ftp)
			cmd.Parameters.Append(_FormTipoPesq.Parameters.UsrCad_ftp)
			cmd.Parameters.Append(_FormTipoPesq.Parameters.DataCad_ftp)
			cmd.Parameters.Append(_FormTipoPesq.Parameters.CodFrm_ftp)
    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
		' This order must match the parameter order used by LoadByPrimaryKey and GetDeleteCommand.
		Return New String() {"CodFrm_ftp", "NumForm_ftp"}
    End Function

#Region "Proxy Parameters"
	<ComVisible(False)>
	Public class Parameters

		''' <summary>
		''' Each read calls the factory again rather than returning a stored parameter. VarChar
		''' sizes are 8 for UsrCad_ftp and 150 for CodFrm_ftp, and 0 is passed for the fixed-size
		''' types.
		''' </summary>
		Public Shared ReadOnly Property NumForm_ftp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumForm_ftp", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_ftp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ftp", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_ftp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ftp", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodFrm_ftp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodFrm_ftp", System.Data.SqlDbType.VarChar, 150)
			End Get
		End Property


	End Class
#End Region	

#Region "Column Names"
	''' <summary>
	''' Mirrors ColumnNames through properties for COM callers.
	''' </summary>
	<ComClass()>
	Public class FormTipoPesqColumnNames

		Public ReadOnly Property NumForm_ftp() As String
			Get
				Return ColumnNames.NumForm_ftp
			End Get
		End Property

		Public ReadOnly Property UsrCad_ftp() As String
			Get
				Return ColumnNames.UsrCad_ftp
			End Get
		End Property

		Public ReadOnly Property DataCad_ftp() As String
			Get
				Return ColumnNames.DataCad_ftp
			End Get
		End Property

		Public ReadOnly Property CodFrm_ftp() As String
			Get
				Return ColumnNames.CodFrm_ftp
			End Get
		End Property
End Class

	<ComVisible(False)>
    Public class ColumnNames
        Public Const NumForm_ftp As String = "NumForm_ftp"
        Public Const UsrCad_ftp As String = "UsrCad_ftp"
        Public Const DataCad_ftp As String = "DataCad_ftp"
        Public Const CodFrm_ftp As String = "CodFrm_ftp"
	End Class
#End Region	

	''' <summary>
	''' Holds one Field slot per column, passed to GetField by the typed properties.
	''' </summary>
	Private Class MyFields 
		Public Property [NumForm_ftp] As UAUADODB.Field
		Public Property [UsrCad_ftp] As UAUADODB.Field
		Public Property [DataCad_ftp] As UAUADODB.Field
		Public Property [CodFrm_ftp] As UAUADODB.Field
	End Class
	
	'Query executada pela camada de persistencia
	Private fields As MyFields = New MyFields()
	'Usado para proxy
    Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	'Variavel usada no proxy de Join.
    Private _joins As JoinsProxy = Nothing

#Region "Indexers"

    ''' <summary>
    ''' Returns nothing; it only moves the recordset cursor, which the typed properties then read.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

		' An `Index` at or past `RowCount` advances `RowCount` - 1 times from the start. An
		' `Index` of 0 or less only rewinds. Otherwise the cursor moves `Index` times. With
		' `RowCount` 3: `Index` 5 gives 2 moves, `Index` 2 gives 2 moves and `Index` -1 gives
		' none.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
			Exit Sub
		End If

		If 0 >= Index Then
			Me.Rewind()
			Exit Sub
		End If

		Me.Rewind()
		For i As Integer = 0 To Index - 1
			Me.MoveNext()
		Next

    End Sub
#End Region
	
	'Cria Proxy para esta especifica TABELA da BASE DE DADOS. :)
	Public ReadOnly Property Joins As JoinsProxy
		Get
			' The proxy is created once and handed to Query.SetJoins, so the query and the callers
			' work on the same list.
			if (_joins Is Nothing) Then
				_joins = New JoinsProxy()
				me.Query.SetJoins(_joins)
			End If

			return _joins
		End Get
	End Property

	''' <summary>
	''' Single validation entry point for AddNew, Insert and Alter; the bare Throw keeps the
	''' original stack.
	''' </summary>
	Private Sub ValidaDados(ByVal objFormTipoPesqInfo As FormTipoPesqInfo)

		Try
			Call ValidaDadosNotNull(objFormTipoPesqInfo)
		Catch ex As Exception
			Throw
		End Try


	End Sub
	
	Private Sub ValidaDELETE(ByVal CodFrm_ftp As String, ByVal NumForm_ftp As Short)

	End Sub

	''' <summary>
	''' Collects every missing name before throwing once. If UsrCad_ftp and CodFrm_ftp are both
	''' Nothing, the message argument is "UsrCad_ftp,CodFrm_ftp," with the trailing comma.
	''' NumForm_ftp is a Short and is not checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objFormTipoPesqInfo As FormTipoPesqInfo)

    	 Dim strFaltandoDatas As String = ""
    	 Try

			 If (objFormTipoPesqInfo.UsrCad_ftp Is Nothing) Then
				strFaltandoDatas = strFaltandoDatas &"UsrCad_ftp,"
			 End If
			 ' A DataCad_ftp equal to the value CDate yields for this midnight literal counts as
			 ' unset.
			 If (objFormTipoPesqInfo.DataCad_ftp = CDate("#12:00:00 AM#")) Then
				strFaltandoDatas = strFaltandoDatas &"DataCad_ftp,"
			 End If
			 If (objFormTipoPesqInfo.CodFrm_ftp Is Nothing) Then
				strFaltandoDatas = strFaltandoDatas &"CodFrm_ftp,"
			 End If

 			 If (strFaltandoDatas <> "") Then
    			 Throw New ExceptionValoresInvalidos("", strFaltandoDatas)
   			 End If
   		Catch ex As Exception
    		Throw
    	End Try
   	End Sub

	Public Overloads Sub AddNew(ByVal objFormTipoPesqInfo As FormTipoPesqInfo)

        Try
			' Chama a validações dos dados
			Call ValidaDados(objFormTipoPesqInfo)

			' A nonzero RowCount converts to True. The key is searched among the loaded rows only
			' when some rows exist.
			If me.RowCount Then
				Call MyBase.FindByPrimaryKey(objFormTipoPesqInfo)
				' EOF after the search means the key is not loaded, so a new row is added.
				' Otherwise the found row becomes current and is overwritten.
				If(me.DefaultView.EOF)Then
					MyBase.AddNew()
				End If	
			Else
				MyBase.AddNew()
			End If

			'Save data
				Me.NumForm_ftp = objFormTipoPesqInfo.NumForm_ftp
				' The values go to whichever row is current after the branch above, so the row is
				' either newly added or already existing.
				Me.UsrCad_ftp = objFormTipoPesqInfo.UsrCad_ftp
				Me.DataCad_ftp = objFormTipoPesqInfo.DataCad_ftp
				Me.CodFrm_ftp = objFormTipoPesqInfo.CodFrm_ftp

		Catch ex As Exception
			Throw
		End Try
		
	End Sub

	''' <summary>
	''' Validation runs first, so an entity with missing fields raises ExceptionValoresInvalidos
	''' before MyBase.Insert is reached.
	''' </summary>
	Public Sub Insert(ByVal objFormTipoPesqInfo As FormTipoPesqInfo)

        Try

            ' Chama as validações dos dados
            Call ValidaDados(objFormTipoPesqInfo)

            Call MyBase.Insert(objFormTipoPesqInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs first, so an entity with missing fields raises ExceptionValoresInvalidos
	''' before MyBase.Alter is reached.
	''' </summary>
	Public Sub Alter(ByVal objFormTipoPesqInfo As FormTipoPesqInfo)

        Try
            ' Chama as validações dos dados
            Call ValidaDados(objFormTipoPesqInfo)


            Call MyBase.Alter(objFormTipoPesqInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	'chamada normal 
	Public Sub Delete( CodFrm_ftp As String,  NumForm_ftp As Short)

		Try
		    'Validações
   			Call ValidaDELETE( CodFrm_ftp,  NumForm_ftp)

    		' Pega a classe referente ao Delete
    		Dim entidade As FormTipoPesqInfo = new FormTipoPesqInfo()
			' Only the two key fields are set, which is enough because GetDeleteCommand binds only
			' the key parameters.
			entidade.CodFrm_ftp = CodFrm_ftp
			entidade.NumForm_ftp = NumForm_ftp

			' Remove os dados
			Call Me.Delete(entidade)

		Catch ex As Exception
			Throw
		End Try		

	End Sub
	
	' chamada POR REFERENCIA
	Public Sub Delete(ByVal objFormTipoPesqInfo As FormTipoPesqInfo)

		Dim objFormTipoPesq As FormTipoPesq = new FormTipoPesq()
		Try

			'Validações
			Call ValidaDELETE( objFormTipoPesqInfo.CodFrm_ftp,  objFormTipoPesqInfo.NumForm_ftp)

			' Remove os dados
			Call MyBase.Delete(objFormTipoPesqInfo)

			' After the base delete, any loaded row with the same key is also removed, so the
			' in-memory recordset stays in step with the delete.
			If me.RowCount Then
	        	' The cursor position and filter are saved before the search moves the cursor, and
	        	' restored at the end so the caller's view is unchanged.
	        	Call MyBase.ArmazenarPosicaoEFiltro()

				' A fresh entity holding only the key is used for the search.
				Dim obj As FormTipoPesqInfo = new FormTipoPesqInfo()
				obj.CodFrm_ftp = objFormTipoPesqInfo.CodFrm_ftp
				obj.NumForm_ftp = objFormTipoPesqInfo.NumForm_ftp
				Call MyBase.FindByPrimaryKey(obj)
				If Not(me.DefaultView.EOF) Then
					me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					' Only the current row's change is accepted, leaving pending changes on other
					' rows untouched.
					AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				MyBase.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try		

	End Sub


    Public Function GetInfoData() As FormTipoPesqInfo
		' A new entity is built on each call and filled from the current row.
		Dim entidade As FormTipoPesqInfo = new FormTipoPesqInfo()

		' The fields are read unless `EOF` or `BOF` is true, as it is when there is no current
		' row. In that case the entity comes back with its default values.
		If (Not(Me.DefaultView.EOF) AndAlso Not(Me.DefaultView.BOF)) Then
			entidade.NumForm_ftp = Me.NumForm_ftp
			entidade.UsrCad_ftp = Me.UsrCad_ftp
			entidade.DataCad_ftp = Me.DataCad_ftp
			entidade.CodFrm_ftp = Me.CodFrm_ftp
		End If

		Return entidade
	End Function
End Class
