' Maps rows of the AprovacaoPedMat table onto an entity built on SqlClientEntity, with typed and
' string access to eleven columns of the current row and commands to insert, update and delete
' them. Rows are loaded through LoadAll or LoadByPrimaryKey. After that, the cursor helpers and
' properties read or write whichever row the recordset is positioned on. Writes that start from an
' AprovacaoPedMatInfo go through ValidaDados first and then to the base class, which asks this
' class for insert, update and delete commands built from the ordered parameter set in
' CreateParameters. The nested Where, Aggregate and Join classes register conditions on the base
' Query object and cache one per column until their reset methods clear them, while Num_ApPedM is
' the single primary key and the identity column.
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Runtime.InteropServices
''' <summary>
''' Being MustInherit, this class is only used through derived classes. The current row, Query,
''' RowCount and DefaultView it works with all come from SqlClientEntity.
''' </summary>
Public MustInherit Class _AprovacaoPedMat
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column for this entity instance. Every typed and s_ property passes
	''' its slot to GetField together with the column name.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New()
		' QuerySource also serves as the table name in every SQL string this class builds
		' (LoadAll, LoadByPrimaryKey, INSERT and DELETE), so changing it retargets all of them at
		' once.
		Me.QuerySource = "AprovacaoPedMat"
	End Sub

	''' <summary>
	''' Only forwards to the base. The overload that takes an AprovacaoPedMatInfo adds validation
	''' and a key lookup before adding a row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		' The unfiltered SELECT needs no parameters, so Nothing is passed as the parameter list.
		Dim params As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Builds the parameter declarations for the single key, follows them with SELECT * ... WHERE
	''' and the base's primary-key condition, and loads the result. The Boolean returned is whatever
	''' LoadFromSql reports.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_ApPedM As Integer) As Boolean
		Dim params As ListDictionary = New ListDictionary()
		Dim sqlWhere As String = ""
		params.Add(Parameters.Num_ApPedM, Num_ApPedM)
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
		' sqlWhere is still empty at this point, so the text ends at WHERE. The key condition is
		' only joined on when sql & sqlWhere is passed to LoadFromSql below.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
		' The key condition comes from the base and is appended after the declarations and SELECT
		' text. Keeping this order makes the final text read declarations, SELECT, WHERE,
		' condition.
		sqlWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql & sqlWhere, params, CommandTypeEnum.adCmdText)
	End Function

	Public Function ColumnNamesCOM() As AprovacaoPedMatColumnNames
		' A Static local in an instance method exists once per entity. The first call creates the
		' AprovacaoPedMatColumnNames object, and every later call on the same entity returns that
		' same object.
		Static objColumnNames As AprovacaoPedMatColumnNames
		If objColumnNames Is Nothing Then
			objColumnNames = New AprovacaoPedMatColumnNames()
		End If
		Return objColumnNames
	End Function

	#Region "Where Clause"
	''' <summary>
	''' Keeps one cached WhereParameter per column for an entity. The first read of a column
	''' property creates an Equal condition through TearOff and registers it on the entity's Query.
	''' Later reads return that same object, so setting its value again does not add a second
	''' condition.
	''' </summary>
	<ComVisibleAttribute(False)>
   	Public Class WhereClause
	
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created on first use and reused for the life of this WhereClause.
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
		''' Unlike the cached properties of WhereClause, every read here builds a fresh Equal
		''' condition and adds it to the Query. For example, reading TearOff.DataAprov_ApPedM twice
		''' registers two conditions on DataAprov_ApPedM, which lets one column be filtered twice.
		''' Reading Where.DataAprov_ApPedM twice registers only one.
		''' </summary>
		<ComVisibleAttribute(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_ApPedM() As WhereParameter
				Get
					' The condition takes its parameter from Parameters, so its SQL type and size
					' match those used by the insert and update commands.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ApPedM, Parameters.Empresa_ApPedM, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so merely reading this property adds
					' a condition to the query under the entity's QuerySource.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_ApPedM() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_ApPedM, Parameters.Obra_ApPedM, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Insumo_ApPedM() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Insumo_ApPedM, Parameters.Insumo_ApPedM, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPedido_ApPedM() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPedido_ApPedM, Parameters.NumPedido_ApPedM, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemPed_ApPedM() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemPed_ApPedM, Parameters.ItemPed_ApPedM, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAprov_ApPedM() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAprov_ApPedM, Parameters.UsrAprov_ApPedM, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAprov_ApPedM() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAprov_ApPedM, Parameters.DataAprov_ApPedM, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCargo_ApPedM() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCargo_ApPedM, Parameters.CodCargo_ApPedM, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodDep_ApPedM() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodDep_ApPedM, Parameters.CodDep_ApPedM, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumJusAprov_ApPedM() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumJusAprov_ApPedM, Parameters.NumJusAprov_ApPedM, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_ApPedM() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ApPedM, Parameters.Num_ApPedM, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference used to reach the owning entity's Query and QuerySource.
			''' </summary>
			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' Caches the first TearOff result. The field stays set, and no further condition is
		''' registered, until WhereClauseReset clears it.
		''' </summary>
		Public ReadOnly Property Empresa_ApPedM() As WhereParameter 
			Get
				If _Empresa_ApPedM_W Is Nothing Then
					_Empresa_ApPedM_W = TearOff.Empresa_ApPedM
				End If
				Return _Empresa_ApPedM_W
			End Get
		End Property

		Public ReadOnly Property Obra_ApPedM() As WhereParameter 
			Get
				If _Obra_ApPedM_W Is Nothing Then
					_Obra_ApPedM_W = TearOff.Obra_ApPedM
				End If
				Return _Obra_ApPedM_W
			End Get
		End Property

		Public ReadOnly Property Insumo_ApPedM() As WhereParameter 
			Get
				If _Insumo_ApPedM_W Is Nothing Then
					_Insumo_ApPedM_W = TearOff.Insumo_ApPedM
				End If
				Return _Insumo_ApPedM_W
			End Get
		End Property

		Public ReadOnly Property NumPedido_ApPedM() As WhereParameter 
			Get
				If _NumPedido_ApPedM_W Is Nothing Then
					_NumPedido_ApPedM_W = TearOff.NumPedido_ApPedM
				End If
				Return _NumPedido_ApPedM_W
			End Get
		End Property

		Public ReadOnly Property ItemPed_ApPedM() As WhereParameter 
			Get
				If _ItemPed_ApPedM_W Is Nothing Then
					_ItemPed_ApPedM_W = TearOff.ItemPed_ApPedM
				End If
				Return _ItemPed_ApPedM_W
			End Get
		End Property

		Public ReadOnly Property UsrAprov_ApPedM() As WhereParameter 
			Get
				If _UsrAprov_ApPedM_W Is Nothing Then
					_UsrAprov_ApPedM_W = TearOff.UsrAprov_ApPedM
				End If
				Return _UsrAprov_ApPedM_W
			End Get
		End Property

		Public ReadOnly Property DataAprov_ApPedM() As WhereParameter 
			Get
				If _DataAprov_ApPedM_W Is Nothing Then
					_DataAprov_ApPedM_W = TearOff.DataAprov_ApPedM
				End If
				Return _DataAprov_ApPedM_W
			End Get
		End Property

		Public ReadOnly Property CodCargo_ApPedM() As WhereParameter 
			Get
				If _CodCargo_ApPedM_W Is Nothing Then
					_CodCargo_ApPedM_W = TearOff.CodCargo_ApPedM
				End If
				Return _CodCargo_ApPedM_W
			End Get
		End Property

		Public ReadOnly Property CodDep_ApPedM() As WhereParameter 
			Get
				If _CodDep_ApPedM_W Is Nothing Then
					_CodDep_ApPedM_W = TearOff.CodDep_ApPedM
				End If
				Return _CodDep_ApPedM_W
			End Get
		End Property

		Public ReadOnly Property NumJusAprov_ApPedM() As WhereParameter 
			Get
				If _NumJusAprov_ApPedM_W Is Nothing Then
					_NumJusAprov_ApPedM_W = TearOff.NumJusAprov_ApPedM
				End If
				Return _NumJusAprov_ApPedM_W
			End Get
		End Property

		Public ReadOnly Property Num_ApPedM() As WhereParameter 
			Get
				If _Num_ApPedM_W Is Nothing Then
					_Num_ApPedM_W = TearOff.Num_ApPedM
				End If
				Return _Num_ApPedM_W
			End Get
		End Property

		''' <summary>
		''' Cache fields, one per column. Each is Nothing until its property is first read, and
		''' again after WhereClauseReset.
		''' </summary>
		Private _Empresa_ApPedM_W As WhereParameter = Nothing
		Private _Obra_ApPedM_W As WhereParameter = Nothing
		Private _Insumo_ApPedM_W As WhereParameter = Nothing
		Private _NumPedido_ApPedM_W As WhereParameter = Nothing
		Private _ItemPed_ApPedM_W As WhereParameter = Nothing
		Private _UsrAprov_ApPedM_W As WhereParameter = Nothing
		Private _DataAprov_ApPedM_W As WhereParameter = Nothing
		Private _CodCargo_ApPedM_W As WhereParameter = Nothing
		Private _CodDep_ApPedM_W As WhereParameter = Nothing
		Private _NumJusAprov_ApPedM_W As WhereParameter = Nothing
		Private _Num_ApPedM_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cache field and flushes the Query's where list in one step. A later read of
		''' a column property then creates and registers a new condition instead of returning one
		''' the Query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_ApPedM_W = Nothing
		_Obra_ApPedM_W = Nothing
		_Insumo_ApPedM_W = Nothing
		_NumPedido_ApPedM_W = Nothing
		_ItemPed_ApPedM_W = Nothing
		_UsrAprov_ApPedM_W = Nothing
		_DataAprov_ApPedM_W = Nothing
		_CodCargo_ApPedM_W = Nothing
		_CodDep_ApPedM_W = Nothing
		_NumJusAprov_ApPedM_W = Nothing
		_Num_ApPedM_W = Nothing
			' Both halves are needed: flushing without clearing the caches would leave stale
			' conditions returned, and clearing without flushing would leave old conditions active
			' in the Query.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives the conditions. It is set once by the constructor.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class	

	''' <summary>
	''' Created on first use and kept for the entity's life, so conditions cached in it persist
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
	''' Mirrors WhereClause for aggregates. Cached properties register one AggregateParameter per
	''' column through AddAggregateParameter, and TearOff registers a new one on every read. No
	''' table name is passed, unlike the where conditions.
	''' </summary>
	<ComVisibleAttribute(False)>
   	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisibleAttribute(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Empresa_ApPedM() As AggregateParameter
				Get
					' The variable named where holds an aggregate parameter, not a filter. It is
					' added to the Query's aggregate list as soon as the property is read.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ApPedM, Parameters.Empresa_ApPedM)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_ApPedM() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_ApPedM, Parameters.Obra_ApPedM)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Insumo_ApPedM() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Insumo_ApPedM, Parameters.Insumo_ApPedM)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPedido_ApPedM() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPedido_ApPedM, Parameters.NumPedido_ApPedM)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemPed_ApPedM() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemPed_ApPedM, Parameters.ItemPed_ApPedM)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAprov_ApPedM() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAprov_ApPedM, Parameters.UsrAprov_ApPedM)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAprov_ApPedM() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAprov_ApPedM, Parameters.DataAprov_ApPedM)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCargo_ApPedM() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCargo_ApPedM, Parameters.CodCargo_ApPedM)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodDep_ApPedM() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodDep_ApPedM, Parameters.CodDep_ApPedM)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumJusAprov_ApPedM() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumJusAprov_ApPedM, Parameters.NumJusAprov_ApPedM)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_ApPedM() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ApPedM, Parameters.Num_ApPedM)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference to the owning AggregateClause, through which the entity's Query is
			''' reached.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		
		''' <summary>
		''' The first read registers the aggregate through TearOff. Later reads return the cached
		''' parameter until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_ApPedM() As AggregateParameter 
			Get
				If _Empresa_ApPedM_W Is Nothing Then
					_Empresa_ApPedM_W = TearOff.Empresa_ApPedM
				End If
				Return _Empresa_ApPedM_W
			End Get
		End Property

		Public ReadOnly Property Obra_ApPedM() As AggregateParameter 
			Get
				If _Obra_ApPedM_W Is Nothing Then
					_Obra_ApPedM_W = TearOff.Obra_ApPedM
				End If
				Return _Obra_ApPedM_W
			End Get
		End Property

		Public ReadOnly Property Insumo_ApPedM() As AggregateParameter 
			Get
				If _Insumo_ApPedM_W Is Nothing Then
					_Insumo_ApPedM_W = TearOff.Insumo_ApPedM
				End If
				Return _Insumo_ApPedM_W
			End Get
		End Property

		Public ReadOnly Property NumPedido_ApPedM() As AggregateParameter 
			Get
				If _NumPedido_ApPedM_W Is Nothing Then
					_NumPedido_ApPedM_W = TearOff.NumPedido_ApPedM
				End If
				Return _NumPedido_ApPedM_W
			End Get
		End Property

		Public ReadOnly Property ItemPed_ApPedM() As AggregateParameter 
			Get
				If _ItemPed_ApPedM_W Is Nothing Then
					_ItemPed_ApPedM_W = TearOff.ItemPed_ApPedM
				End If
				Return _ItemPed_ApPedM_W
			End Get
		End Property

		Public ReadOnly Property UsrAprov_ApPedM() As AggregateParameter 
			Get
				If _UsrAprov_ApPedM_W Is Nothing Then
					_UsrAprov_ApPedM_W = TearOff.UsrAprov_ApPedM
				End If
				Return _UsrAprov_ApPedM_W
			End Get
		End Property

		Public ReadOnly Property DataAprov_ApPedM() As AggregateParameter 
			Get
				If _DataAprov_ApPedM_W Is Nothing Then
					_DataAprov_ApPedM_W = TearOff.DataAprov_ApPedM
				End If
				Return _DataAprov_ApPedM_W
			End Get
		End Property

		Public ReadOnly Property CodCargo_ApPedM() As AggregateParameter 
			Get
				If _CodCargo_ApPedM_W Is Nothing Then
					_CodCargo_ApPedM_W = TearOff.CodCargo_ApPedM
				End If
				Return _CodCargo_ApPedM_W
			End Get
		End Property

		Public ReadOnly Property CodDep_ApPedM() As AggregateParameter 
			Get
				If _CodDep_ApPedM_W Is Nothing Then
					_CodDep_ApPedM_W = TearOff.CodDep_ApPedM
				End If
				Return _CodDep_ApPedM_W
			End Get
		End Property

		Public ReadOnly Property NumJusAprov_ApPedM() As AggregateParameter 
			Get
				If _NumJusAprov_ApPedM_W Is Nothing Then
					_NumJusAprov_ApPedM_W = TearOff.NumJusAprov_ApPedM
				End If
				Return _NumJusAprov_ApPedM_W
			End Get
		End Property

		Public ReadOnly Property Num_ApPedM() As AggregateParameter 
			Get
				If _Num_ApPedM_W Is Nothing Then
					_Num_ApPedM_W = TearOff.Num_ApPedM
				End If
				Return _Num_ApPedM_W
			End Get
		End Property

		Private _Empresa_ApPedM_W As AggregateParameter = Nothing
		Private _Obra_ApPedM_W As AggregateParameter = Nothing
		Private _Insumo_ApPedM_W As AggregateParameter = Nothing
		Private _NumPedido_ApPedM_W As AggregateParameter = Nothing
		Private _ItemPed_ApPedM_W As AggregateParameter = Nothing
		Private _UsrAprov_ApPedM_W As AggregateParameter = Nothing
		Private _DataAprov_ApPedM_W As AggregateParameter = Nothing
		Private _CodCargo_ApPedM_W As AggregateParameter = Nothing
		Private _CodDep_ApPedM_W As AggregateParameter = Nothing
		Private _NumJusAprov_ApPedM_W As AggregateParameter = Nothing
		Private _Num_ApPedM_W As AggregateParameter = Nothing

		''' <summary>
		''' Works like WhereClauseReset: the cached parameters are cleared, then the Query's
		''' aggregate list is flushed, keeping the two in step.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_ApPedM_W = Nothing
		_Obra_ApPedM_W = Nothing
		_Insumo_ApPedM_W = Nothing
		_NumPedido_ApPedM_W = Nothing
		_ItemPed_ApPedM_W = Nothing
		_UsrAprov_ApPedM_W = Nothing
		_DataAprov_ApPedM_W = Nothing
		_CodCargo_ApPedM_W = Nothing
		_CodDep_ApPedM_W = Nothing
		_NumJusAprov_ApPedM_W = Nothing
		_Num_ApPedM_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Created once per entity on first use. The same AggregateClause, and therefore the same
	''' cached parameters, is returned afterwards.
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
	''' Builds a parameterized INSERT. Its column list and ? placeholders follow the order of
	''' CreateParameters, minus the identity key. It then appends SELECT ? = SCOPE_IDENTITY() so the
	''' new key comes back through the Num_ApPedM output parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim sqlColumns, sqlParameters As StringBuilder
		sqlColumns = new StringBuilder()
		sqlParameters = new StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		' All eleven parameters are appended with the key last. The positional ? markers in the
		' text bind to them in this order.
		CreateParameters(cmd)

		' Column names are derived from parameter names with the @ removed, so @Obra_ApPedM
		' becomes [Obra_ApPedM]. This is why each parameter name must match its column name.
		For Each parameter As UAUADODB.Parameter In cmd.Parameters
			' The identity column is left out of the column and value lists because the database
			' assigns it. Its parameter stays in the collection to carry the returned value.
			If parameter.Name = Parameters.Num_ApPedM.Name  Then
				Continue For
			End If
			sqlColumns.Append("[")
			sqlColumns.Append(parameter.Name.Replace("@",""))
			sqlColumns.Append("],")

			sqlParameters.Append("?,")
		Next

		Dim param As UAUADODB.Parameter
		param = new UAUADODB.ParameterClass()
		' Marking the key parameter as output lets the value selected from SCOPE_IDENTITY flow
		' back after execution. It has to stay last in CreateParameters so that it matches the
		' final ? in the text.
		cmd.Parameters.Item(Parameters.Num_ApPedM.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

		' ToString(0, Length - 1) drops the trailing comma from each list. With the ten non-key
		' parameters the text becomes INSERT INTO [AprovacaoPedMat]
		' ([Empresa_ApPedM],...,[NumJusAprov_ApPedM]) VALUES (?,?,?,?,?,?,?,?,?,?) followed by
		' SELECT ? = SCOPE_IDENTITY(). That gives eleven markers for eleven parameters.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & " SELECT {3} = SCOPE_IDENTITY()  ", new Object(){ Me.QuerySource, sqlColumns.ToString(0, sqlColumns.Length - 1), sqlParameters.ToString(0, sqlParameters.Length - 1), "?" })

		Return cmd
	End Function	

	''' <summary>
	''' Passes the full eleven-parameter collection, key included, to the base, which produces the
	''' UPDATE text. No SQL is assembled here.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		 cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd

	End Function	
	
	''' <summary>
	''' Only the key parameter is appended, so the declaration prefix and the WHERE clause from
	''' GetWherePrimaryKey both concern Num_ApPedM alone.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sqlWhere As StringBuilder = new StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Num_ApPedM)

		' The declaration text is generated from the command's parameters and must come before the
		' DELETE, which is why the next line appends with &=.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

		Return cmd
	End Function	

	''' <summary>
	''' This order is the positional order of the ? markers in the INSERT. Num_ApPedM is last so
	''' that the marker in the identity SELECT binds to it. Moving, inserting or removing a
	''' parameter changes that binding for every later marker.
	''' </summary>
	Private Sub CreateParameters(cmd as UAUADODB.Command)	
		cmd.Parameters.Append(Parameters.Empresa_ApPedM)
		cmd.Parameters.Append(Parameters.Obra_ApPedM)
		cmd.Parameters.Append(Parameters.Insumo_ApPedM)
		cmd.Parameters.Append(Parameters.NumPedido_ApPedM)
		cmd.Parameters.Append(Parameters.ItemPed_ApPedM)
		cmd.Parameters.Append(Parameters.UsrAprov_ApPedM)
		cmd.Parameters.Append(Parameters.DataAprov_ApPedM)
		cmd.Parameters.Append(Parameters.CodCargo_ApPedM)
		cmd.Parameters.Append(Parameters.CodDep_ApPedM)
		cmd.Parameters.Append(Parameters.NumJusAprov_ApPedM)
		cmd.Parameters.Append(Parameters.Num_ApPedM)
	End Sub

	''' <summary>
	''' A one-element array (upper bound 0) holding the key column name. GetIdentityField names the
	''' same column.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		dim columns(0) as String
		columns(0) = ColumnNames.Num_ApPedM
		Return columns
	End Function	

	''' <summary>
	''' This literal must equal ColumnNames.Num_ApPedM and the parameter name that GetInsertCommand
	''' skips.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return "Num_ApPedM"
	End Function	
	
	''' <summary>
	''' This positions the cursor on a zero-based row, counting from the first row each time. An
	''' Index at or beyond RowCount moves to the last row, and an Index of zero or less stays on
	''' the first row. For example, with five rows, Item(2) moves twice and lands on the third row,
	''' and Item(9) moves four times and ends on the last row.
	''' </summary>
	Public Sub Item(Index as Integer)
		' With no rows, RowCount is 0, so any Index of 0 or more takes this branch. The loop from
		' 0 to -2 then runs zero times and leaves the cursor rewound.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind
			For count As Integer = 0 To MyBase.RowCount - 2 
				MyBase.MoveNext
			Next
			Return
		elseif 	Index <= 0 Then
			MyBase.Rewind
			Return
		End If

		MyBase.Rewind
		For count As Integer = 0 To Index - 1 
			MyBase.MoveNext
		Next
	End Sub

	''' <summary>
	''' The proxy is created once and handed to Query.SetJoins at that moment, so the Query and this
	''' property keep sharing the same JoinsProxy object.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing	

	''' <summary>
	''' Runs the NOT NULL scan. The Try/Catch rethrows unchanged, so callers receive the
	''' ExceptionValoresInvalidos exactly as thrown.
	''' </summary>
	Private  Sub ValidaDados(objAprovacaoPedMatInfo As AprovacaoPedMatInfo)    

		Try
			Me.ValidaDadosNotNull(objAprovacaoPedMatInfo)
		Catch ex As Exception
			Throw
		End Try

    End  Sub

#Region "Remover"
	Private  Sub ValidaDELETE(Num_ApPedM As Int32)  
	End Sub
#End  Region
	
	''' <summary>
	''' Verifica as colunas NOT NULL antes da Instrução de Inserção(INSERT) no Banco de Dados
	''' </summary>	
	Private Sub ValidaDadosNotNull(ByVal objAprovacaoPedMatInfo As AprovacaoPedMatInfo)  
		' Collects the names of missing required columns, each followed by a comma.
		Dim strExcp As String = "" 

		Try                       
			' For the string columns only Nothing counts as missing, so an empty string passes
			' this check.
			If objAprovacaoPedMatInfo.Obra_ApPedM Is Nothing Then
				strExcp &= "Obra_ApPedM,"
			End If
			If objAprovacaoPedMatInfo.Insumo_ApPedM Is Nothing Then
				strExcp &= "Insumo_ApPedM,"
			End If
			If objAprovacaoPedMatInfo.UsrAprov_ApPedM Is Nothing Then
				strExcp &= "UsrAprov_ApPedM,"
			End If
			' The approval date is compared with the value CDate produces from the midnight
			' literal rather than with Nothing. A date equal to that value is reported as missing.
			If objAprovacaoPedMatInfo.DataAprov_ApPedM = CDate("#12:00:00 AM#") Then
				strExcp &= "DataAprov_ApPedM,"
			End If

			' All missing columns are reported together in one exception. For example, with
			' Obra_ApPedM and UsrAprov_ApPedM missing, the second argument is
			' Obra_ApPedM,UsrAprov_ApPedM, including its trailing comma.
			If strExcp<> ""  Then
	   			Throw(New ExceptionValoresInvalidos("", strExcp))
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates the info, then either reuses the loaded row whose key matches it or appends a new
	''' row, and copies the info's values into that row. With no rows loaded, a row is added without
	''' any lookup.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objAprovacaoPedMatInfo As AprovacaoPedMatInfo)

		Try
			Me.ValidaDados(objAprovacaoPedMatInfo)

			If MyBase.RowCount <> 0 Then
				' When the key is found, the cursor rests on that row and its values are
				' overwritten below instead of a duplicate being added. When it is not found, the
				' view is at EOF and a new row is appended.
				MyBase.FindByPrimaryKey(objAprovacaoPedMatInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Num_ApPedM is not copied, so a matched row keeps its own key.
			Me.Empresa_ApPedM = objAprovacaoPedMatInfo.Empresa_ApPedM
			Me.Obra_ApPedM = objAprovacaoPedMatInfo.Obra_ApPedM
			Me.Insumo_ApPedM = objAprovacaoPedMatInfo.Insumo_ApPedM
			Me.NumPedido_ApPedM = objAprovacaoPedMatInfo.NumPedido_ApPedM
			Me.ItemPed_ApPedM = objAprovacaoPedMatInfo.ItemPed_ApPedM
			Me.UsrAprov_ApPedM = objAprovacaoPedMatInfo.UsrAprov_ApPedM
			Me.DataAprov_ApPedM = objAprovacaoPedMatInfo.DataAprov_ApPedM

			' Each of the three optional columns is set to NULL when the info marks it null,
			' instead of receiving whatever default value the info holds for it.
			If objAprovacaoPedMatInfo.IsColumnNull(objAprovacaoPedMatInfo.ColumnNames().CodCargo_ApPedM) Then
				MyBase.SetColumnNull(objAprovacaoPedMatInfo.ColumnNames().CodCargo_ApPedM)
			Else
				Me.CodCargo_ApPedM = objAprovacaoPedMatInfo.CodCargo_ApPedM
			End If

			If objAprovacaoPedMatInfo.IsColumnNull(objAprovacaoPedMatInfo.ColumnNames().CodDep_ApPedM) Then
				MyBase.SetColumnNull(objAprovacaoPedMatInfo.ColumnNames().CodDep_ApPedM)
			Else
				Me.CodDep_ApPedM = objAprovacaoPedMatInfo.CodDep_ApPedM
			End If

			If objAprovacaoPedMatInfo.IsColumnNull(objAprovacaoPedMatInfo.ColumnNames().NumJusAprov_ApPedM) Then
				MyBase.SetColumnNull(objAprovacaoPedMatInfo.ColumnNames().NumJusAprov_ApPedM)
			Else
				Me.NumJusAprov_ApPedM = objAprovacaoPedMatInfo.NumJusAprov_ApPedM
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Returns the info's Num_ApPedM as it stands after MyBase.Insert. A validation failure throws
	''' before the base call is made.
	''' </summary>
	Public Overloads Function Insert(ByVal objAprovacaoPedMatInfo As AprovacaoPedMatInfo) As Int32

		Try
			Me.ValidaDados(objAprovacaoPedMatInfo)
			MyBase.Insert(objAprovacaoPedMatInfo)
			Return 	objAprovacaoPedMatInfo.Num_ApPedM
		Catch ex As Exception
			Throw
		End Try

	End Function

	''' <summary>
	''' Validation runs before the base update, so an info missing a required column never reaches
	''' the database.
	''' </summary>
	Public Overloads Sub Alter(ByVal objAprovacaoPedMatInfo As AprovacaoPedMatInfo)

		Try
			Me.ValidaDados(objAprovacaoPedMatInfo)
			MyBase.Alter(objAprovacaoPedMatInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Wraps the key in a new info object with only Num_ApPedM set and delegates to the info
	''' overload, which uses nothing but the key.
	''' </summary>
	Public Overloads Sub Delete(ByVal Num_ApPedM As Int32)

		Try
    		Me.ValidaDELETE(Num_ApPedM)

			Dim objAprovacaoPedMatInfo As  AprovacaoPedMatInfo = New AprovacaoPedMatInfo
			objAprovacaoPedMatInfo.Num_ApPedM=Num_ApPedM
			Me.Delete(objAprovacaoPedMatInfo)
		Catch ex As Exception
			Throw
		End Try
			
    End Sub

	''' <summary>
	''' Deletes through the base. Then, if rows are loaded, it also removes the matching row from
	''' the in-memory view, saving and restoring the caller's position and filter around the lookup.
	''' </summary>
	Public Overloads Sub Delete(ByVal objAprovacaoPedMatInfo  As  AprovacaoPedMatInfo)

		Dim objFiltro As New AprovacaoPedMat
		Try
    		Me.ValidaDELETE(objAprovacaoPedMatInfo.Num_ApPedM)

			MyBase.Delete(objAprovacaoPedMatInfo)

			If Not MyBase.RowCount = 0 Then

				' Position and filter are saved before FindByPrimaryKey moves the cursor. They are
				' restored afterwards whether or not a row matched.
				MyBase.ArmazenarPosicaoEFiltro

				' A filter object carrying only the key restricts the lookup to Num_ApPedM.
				Dim objAprovacaoPedMatInfoFilter As AprovacaoPedMatInfo = New AprovacaoPedMatInfo
				objAprovacaoPedMatInfoFilter.Num_ApPedM = objAprovacaoPedMatInfo.Num_ApPedM
				MyBase.FindByPrimaryKey(objAprovacaoPedMatInfoFilter)

				If Not Me.DefaultView.EOF Then
					' Deletes the current view row, then calls AcceptChanges for the current row
					' only, so other pending edits in the recordset are left as they were.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				MyBase.RestaurarPosicaoFiltro

			End If

		Catch ex As Exception
			Throw
		End Try

    End Sub

	Public Function GetInfoData() As AprovacaoPedMatInfo

		Dim objAprovacaoPedMatInfo As New AprovacaoPedMatInfo()
		' The condition fails when the view is at EOF or BOF, where there is no current row, as on
		' an empty recordset. In that case a blank AprovacaoPedMatInfo is returned.
		If Me.DefaultView.EOF = False AndAlso Not Me.DefaultView.BOF Then
			objAprovacaoPedMatInfo.Empresa_ApPedM = Me.Empresa_ApPedM
			objAprovacaoPedMatInfo.Obra_ApPedM = Me.Obra_ApPedM
			objAprovacaoPedMatInfo.Insumo_ApPedM = Me.Insumo_ApPedM
			objAprovacaoPedMatInfo.NumPedido_ApPedM = Me.NumPedido_ApPedM
			objAprovacaoPedMatInfo.ItemPed_ApPedM = Me.ItemPed_ApPedM
			objAprovacaoPedMatInfo.UsrAprov_ApPedM = Me.UsrAprov_ApPedM
			objAprovacaoPedMatInfo.DataAprov_ApPedM = Me.DataAprov_ApPedM
			' Optional columns are copied only when they are not null. A null column leaves the
			' info's default value for that property.
			If Not MyBase.IsColumnNull("CodCargo_ApPedM") Then
				objAprovacaoPedMatInfo.CodCargo_ApPedM = Me.CodCargo_ApPedM
			End If
			If Not MyBase.IsColumnNull("CodDep_ApPedM") Then
				objAprovacaoPedMatInfo.CodDep_ApPedM = Me.CodDep_ApPedM
			End If
			If Not MyBase.IsColumnNull("NumJusAprov_ApPedM") Then
				objAprovacaoPedMatInfo.NumJusAprov_ApPedM = Me.NumJusAprov_ApPedM
			End If
			' The key is copied unconditionally, so the returned info can be passed straight back
			' to Alter or Delete.
			objAprovacaoPedMatInfo.Num_ApPedM = Me.Num_ApPedM
		End if
		Return objAprovacaoPedMatInfo

	End Function

#Region "Parameters"
	''' <summary>
	''' Each property builds an ADO parameter through CriaADODBAParameter from the @-prefixed column
	''' name, a SQL type and a size. VarChar columns pass their length (5, 10 or 8), and the numeric
	''' and date columns pass 0. The text after @ must equal the column name, because
	''' GetInsertCommand derives the INSERT column list from it.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public class Parameters 
		
		Public Shared ReadOnly Property Empresa_ApPedM As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ApPedM", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_ApPedM As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_ApPedM", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Insumo_ApPedM As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Insumo_ApPedM", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property NumPedido_ApPedM As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPedido_ApPedM", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ItemPed_ApPedM As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ItemPed_ApPedM", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAprov_ApPedM As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAprov_ApPedM", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataAprov_ApPedM As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAprov_ApPedM", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodCargo_ApPedM As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodCargo_ApPedM", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property CodDep_ApPedM As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodDep_ApPedM", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumJusAprov_ApPedM As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumJusAprov_ApPedM", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Num_ApPedM As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_ApPedM", SqlDbType.Int, 0)
			End Get
		End Property

	End Class
#End Region	

#Region "ColumnNames"
	''' <summary>
	''' Offers the same names as ColumnNames through instance properties and is what ColumnNamesCOM
	''' returns. ColumnNames itself is marked not visible to COM.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()>
	Public Class AprovacaoPedMatColumnNames

		Public ReadOnly Property Empresa_ApPedM As String
			Get
				Return "Empresa_ApPedM"
			End Get
		End Property

		Public ReadOnly Property Obra_ApPedM As String
			Get
				Return "Obra_ApPedM"
			End Get
		End Property

		Public ReadOnly Property Insumo_ApPedM As String
			Get
				Return "Insumo_ApPedM"
			End Get
		End Property

		Public ReadOnly Property NumPedido_ApPedM As String
			Get
				Return "NumPedido_ApPedM"
			End Get
		End Property

		Public ReadOnly Property ItemPed_ApPedM As String
			Get
				Return "ItemPed_ApPedM"
			End Get
		End Property

		Public ReadOnly Property UsrAprov_ApPedM As String
			Get
				Return "UsrAprov_ApPedM"
			End Get
		End Property

		Public ReadOnly Property DataAprov_ApPedM As String
			Get
				Return "DataAprov_ApPedM"
			End Get
		End Property

		Public ReadOnly Property CodCargo_ApPedM As String
			Get
				Return "CodCargo_ApPedM"
			End Get
		End Property

		Public ReadOnly Property CodDep_ApPedM As String
			Get
				Return "CodDep_ApPedM"
			End Get
		End Property

		Public ReadOnly Property NumJusAprov_ApPedM As String
			Get
				Return "NumJusAprov_ApPedM"
			End Get
		End Property

		Public ReadOnly Property Num_ApPedM As String
			Get
				Return "Num_ApPedM"
			End Get
		End Property

	End Class
		
	''' <summary>
	''' Compile-time names used by the where, aggregate and join builders and by every typed
	''' property. Each must match a Parameters name without the @.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public class ColumnNames
		
		Public Const Empresa_ApPedM As String = "Empresa_ApPedM"
		Public Const Obra_ApPedM As String = "Obra_ApPedM"
		Public Const Insumo_ApPedM As String = "Insumo_ApPedM"
		Public Const NumPedido_ApPedM As String = "NumPedido_ApPedM"
		Public Const ItemPed_ApPedM As String = "ItemPed_ApPedM"
		Public Const UsrAprov_ApPedM As String = "UsrAprov_ApPedM"
		Public Const DataAprov_ApPedM As String = "DataAprov_ApPedM"
		Public Const CodCargo_ApPedM As String = "CodCargo_ApPedM"
		Public Const CodDep_ApPedM As String = "CodDep_ApPedM"
		Public Const NumJusAprov_ApPedM As String = "NumJusAprov_ApPedM"
		Public Const Num_ApPedM As String = "Num_ApPedM"

	End Class
#End Region	

	''' <summary>
	''' One Field slot per column. The instance in the fields member is passed to GetField by every
	''' property of the entity.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_ApPedM As UAUADODB.Field
		Public Property Obra_ApPedM As UAUADODB.Field
		Public Property Insumo_ApPedM As UAUADODB.Field
		Public Property NumPedido_ApPedM As UAUADODB.Field
		Public Property ItemPed_ApPedM As UAUADODB.Field
		Public Property UsrAprov_ApPedM As UAUADODB.Field
		Public Property DataAprov_ApPedM As UAUADODB.Field
		Public Property CodCargo_ApPedM As UAUADODB.Field
		Public Property CodDep_ApPedM As UAUADODB.Field
		Public Property NumJusAprov_ApPedM As UAUADODB.Field
		Public Property Num_ApPedM As UAUADODB.Field
	End Class
	
#Region "Properties" 
		''' <summary>
		''' Reads and writes the column on the current row through the base's typed getters and
		''' setters. These return a plain Int16, Int32, String or DateTime, so check IsColumnNull
		''' before reading a nullable column, as GetInfoData does.
		''' </summary>
		Public Overridable Property Empresa_ApPedM As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.Empresa_ApPedM, ColumnNames.Empresa_ApPedM))
			End Get
			Set(Value As Int16)
				MyBase.SetShort(MyBase.GetField(fields.Empresa_ApPedM, ColumnNames.Empresa_ApPedM), Value)
			End Set
		End Property

		Public Overridable Property Obra_ApPedM As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Obra_ApPedM, ColumnNames.Obra_ApPedM))
			End Get
			Set(Value As String)
				MyBase.SetString(MyBase.GetField(fields.Obra_ApPedM, ColumnNames.Obra_ApPedM), Value)
			End Set
		End Property

		Public Overridable Property Insumo_ApPedM As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Insumo_ApPedM, ColumnNames.Insumo_ApPedM))
			End Get
			Set(Value As String)
				MyBase.SetString(MyBase.GetField(fields.Insumo_ApPedM, ColumnNames.Insumo_ApPedM), Value)
			End Set
		End Property

		Public Overridable Property NumPedido_ApPedM As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumPedido_ApPedM, ColumnNames.NumPedido_ApPedM))
			End Get
			Set(Value As Int32)
				MyBase.SetInteger(MyBase.GetField(fields.NumPedido_ApPedM, ColumnNames.NumPedido_ApPedM), Value)
			End Set
		End Property

		Public Overridable Property ItemPed_ApPedM As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.ItemPed_ApPedM, ColumnNames.ItemPed_ApPedM))
			End Get
			Set(Value As Int16)
				MyBase.SetShort(MyBase.GetField(fields.ItemPed_ApPedM, ColumnNames.ItemPed_ApPedM), Value)
			End Set
		End Property

		Public Overridable Property UsrAprov_ApPedM As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsrAprov_ApPedM, ColumnNames.UsrAprov_ApPedM))
			End Get
			Set(Value As String)
				MyBase.SetString(MyBase.GetField(fields.UsrAprov_ApPedM, ColumnNames.UsrAprov_ApPedM), Value)
			End Set
		End Property

		Public Overridable Property DataAprov_ApPedM As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataAprov_ApPedM, ColumnNames.DataAprov_ApPedM))
			End Get
			Set(Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataAprov_ApPedM, ColumnNames.DataAprov_ApPedM), Value)
			End Set
		End Property

		Public Overridable Property CodCargo_ApPedM As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CodCargo_ApPedM, ColumnNames.CodCargo_ApPedM))
			End Get
			Set(Value As String)
				MyBase.SetString(MyBase.GetField(fields.CodCargo_ApPedM, ColumnNames.CodCargo_ApPedM), Value)
			End Set
		End Property

		Public Overridable Property CodDep_ApPedM As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CodDep_ApPedM, ColumnNames.CodDep_ApPedM))
			End Get
			Set(Value As String)
				MyBase.SetString(MyBase.GetField(fields.CodDep_ApPedM, ColumnNames.CodDep_ApPedM), Value)
			End Set
		End Property

		Public Overridable Property NumJusAprov_ApPedM As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumJusAprov_ApPedM, ColumnNames.NumJusAprov_ApPedM))
			End Get
			Set(Value As Int32)
				MyBase.SetInteger(MyBase.GetField(fields.NumJusAprov_ApPedM, ColumnNames.NumJusAprov_ApPedM), Value)
			End Set
		End Property

		Public Overridable Property Num_ApPedM As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.Num_ApPedM, ColumnNames.Num_ApPedM))
			End Get
			Set(Value As Int32)
				MyBase.SetInteger(MyBase.GetField(fields.Num_ApPedM, ColumnNames.Num_ApPedM), Value)
			End Set
		End Property


	Public Overridable Property s_Empresa_ApPedM As String
		Get
			' A null column reads as String.Empty, so an empty string and NULL look the same
			' through this property.
			If MyBase.IsColumnNull(ColumnNames.Empresa_ApPedM) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_ApPedM, ColumnNames.Empresa_ApPedM))
			End If
		End Get
		Set(Value As String)
			' VB's = treats a Nothing string as equal to String.Empty, so assigning either one
			' nulls the column. Any other text, such as "12", goes through SetShortAsString and is
			' stored by way of the typed Empresa_ApPedM property.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_ApPedM)
			Else
				Me.Empresa_ApPedM = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Obra_ApPedM As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Obra_ApPedM) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_ApPedM, ColumnNames.Obra_ApPedM))
			End If
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Obra_ApPedM)
			Else
				Me.Obra_ApPedM = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Insumo_ApPedM As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Insumo_ApPedM) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Insumo_ApPedM, ColumnNames.Insumo_ApPedM))
			End If
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Insumo_ApPedM)
			Else
				Me.Insumo_ApPedM = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Integer text is converted by SetIntegerAsString before the typed setter runs. For example,
	''' "42" ends up in NumPedido_ApPedM, while "" makes the column NULL.
	''' </summary>
	Public Overridable Property s_NumPedido_ApPedM As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumPedido_ApPedM) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPedido_ApPedM, ColumnNames.NumPedido_ApPedM))
			End If
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumPedido_ApPedM)
			Else
				Me.NumPedido_ApPedM = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_ItemPed_ApPedM As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ItemPed_ApPedM) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.ItemPed_ApPedM, ColumnNames.ItemPed_ApPedM))
			End If
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ItemPed_ApPedM)
			Else
				Me.ItemPed_ApPedM = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_UsrAprov_ApPedM As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrAprov_ApPedM) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAprov_ApPedM, ColumnNames.UsrAprov_ApPedM))
			End If
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.UsrAprov_ApPedM)
			Else
				Me.UsrAprov_ApPedM = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Empty text gives a NULL date in the row. This is separate from the midnight check that
	''' ValidaDadosNotNull applies to an info object.
	''' </summary>
	Public Overridable Property s_DataAprov_ApPedM As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataAprov_ApPedM) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAprov_ApPedM, ColumnNames.DataAprov_ApPedM))
			End If
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataAprov_ApPedM)
			Else
				Me.DataAprov_ApPedM = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_CodCargo_ApPedM As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodCargo_ApPedM) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCargo_ApPedM, ColumnNames.CodCargo_ApPedM))
			End If
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodCargo_ApPedM)
			Else
				Me.CodCargo_ApPedM = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_CodDep_ApPedM As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodDep_ApPedM) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodDep_ApPedM, ColumnNames.CodDep_ApPedM))
			End If
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodDep_ApPedM)
			Else
				Me.CodDep_ApPedM = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_NumJusAprov_ApPedM As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumJusAprov_ApPedM) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumJusAprov_ApPedM, ColumnNames.NumJusAprov_ApPedM))
			End If
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumJusAprov_ApPedM)
			Else
				Me.NumJusAprov_ApPedM = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Assigning an empty string nulls the key column of the current row.
	''' </summary>
	Public Overridable Property s_Num_ApPedM As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_ApPedM) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_ApPedM, ColumnNames.Num_ApPedM))
			End If
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Num_ApPedM)
			Else
				Me.Num_ApPedM = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

#End Region	

	''' <summary>
	''' Wraps one JoinParameter and exposes a JoinCondition for each column of this table.
	''' Conditions live in the JoinParameter's JoinConditions, keyed by column name. Repeated reads,
	''' even through a different JoinClause over the same parameter, therefore find the existing
	''' condition instead of adding another.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class JoinClause
#Region "Nested Join Clauses" 


		''' <summary>
		''' Built over the JoinParameter itself rather than over this wrapper, so conditions it adds
		''' are shared by every wrapper of that parameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisibleAttribute(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
				Public ReadOnly Property Empresa_ApPedM() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As Talledex.UAU.DAL.JoinCondition
						' Looks the column name up first. Only when it is missing does it create
						' an Equal condition tagged with the table name AprovacaoPedMat and add it
						' to the join.
						If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ApPedM) Then
							where = _clause.JoinConditions(ColumnNames.Empresa_ApPedM)
						Else
							where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Empresa_ApPedM, Parameters.Empresa_ApPedM, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoPedMat")
							_clause.AddJoinCondition(where)
						End If					
						
						Return where
					End Get
				End Property

				Public ReadOnly Property Obra_ApPedM() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_ApPedM) Then
							where = _clause.JoinConditions(ColumnNames.Obra_ApPedM)
						Else
							where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Obra_ApPedM, Parameters.Obra_ApPedM, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoPedMat")
							_clause.AddJoinCondition(where)
						End If					
						
						Return where
					End Get
				End Property

				Public ReadOnly Property Insumo_ApPedM() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.Insumo_ApPedM) Then
							where = _clause.JoinConditions(ColumnNames.Insumo_ApPedM)
						Else
							where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Insumo_ApPedM, Parameters.Insumo_ApPedM, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoPedMat")
							_clause.AddJoinCondition(where)
						End If					
						
						Return where
					End Get
				End Property

				Public ReadOnly Property NumPedido_ApPedM() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.NumPedido_ApPedM) Then
							where = _clause.JoinConditions(ColumnNames.NumPedido_ApPedM)
						Else
							where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumPedido_ApPedM, Parameters.NumPedido_ApPedM, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoPedMat")
							_clause.AddJoinCondition(where)
						End If					
						
						Return where
					End Get
				End Property

				Public ReadOnly Property ItemPed_ApPedM() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.ItemPed_ApPedM) Then
							where = _clause.JoinConditions(ColumnNames.ItemPed_ApPedM)
						Else
							where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.ItemPed_ApPedM, Parameters.ItemPed_ApPedM, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoPedMat")
							_clause.AddJoinCondition(where)
						End If					
						
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrAprov_ApPedM() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAprov_ApPedM) Then
							where = _clause.JoinConditions(ColumnNames.UsrAprov_ApPedM)
						Else
							where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrAprov_ApPedM, Parameters.UsrAprov_ApPedM, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoPedMat")
							_clause.AddJoinCondition(where)
						End If					
						
						Return where
					End Get
				End Property

				Public ReadOnly Property DataAprov_ApPedM() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.DataAprov_ApPedM) Then
							where = _clause.JoinConditions(ColumnNames.DataAprov_ApPedM)
						Else
							where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataAprov_ApPedM, Parameters.DataAprov_ApPedM, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoPedMat")
							_clause.AddJoinCondition(where)
						End If					
						
						Return where
					End Get
				End Property

				Public ReadOnly Property CodCargo_ApPedM() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.CodCargo_ApPedM) Then
							where = _clause.JoinConditions(ColumnNames.CodCargo_ApPedM)
						Else
							where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CodCargo_ApPedM, Parameters.CodCargo_ApPedM, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoPedMat")
							_clause.AddJoinCondition(where)
						End If					
						
						Return where
					End Get
				End Property

				Public ReadOnly Property CodDep_ApPedM() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.CodDep_ApPedM) Then
							where = _clause.JoinConditions(ColumnNames.CodDep_ApPedM)
						Else
							where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CodDep_ApPedM, Parameters.CodDep_ApPedM, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoPedMat")
							_clause.AddJoinCondition(where)
						End If					
						
						Return where
					End Get
				End Property

				Public ReadOnly Property NumJusAprov_ApPedM() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.NumJusAprov_ApPedM) Then
							where = _clause.JoinConditions(ColumnNames.NumJusAprov_ApPedM)
						Else
							where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumJusAprov_ApPedM, Parameters.NumJusAprov_ApPedM, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoPedMat")
							_clause.AddJoinCondition(where)
						End If					
						
						Return where
					End Get
				End Property

				Public ReadOnly Property Num_ApPedM() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.Num_ApPedM) Then
							where = _clause.JoinConditions(ColumnNames.Num_ApPedM)
						Else
							where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Num_ApPedM, Parameters.Num_ApPedM, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoPedMat")
							_clause.AddJoinCondition(where)
						End If					
						
						Return where
					End Get
				End Property

			''' <summary>
			''' The join that the conditions are read from and added to.
			''' </summary>
			Private _clause as Talledex.UAU.DAL.JoinParameter
		End Class
#End Region	

		''' <summary>
		''' Forwards the column name to the join parameter's list of result columns taken from the
		''' joined table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName as String)
	       	_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
	       	_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the shared dictionary and all eleven cached fields together. Clearing only the
		''' dictionary would leave the cache returning conditions the join no longer holds.
		''' </summary>
		Protected Sub ClearJoinConditions
	       	_joinparameter.JoinConditions.Clear()
	       	_Empresa_ApPedM_J = Nothing
	       	_Obra_ApPedM_J = Nothing
	       	_Insumo_ApPedM_J = Nothing
	       	_NumPedido_ApPedM_J = Nothing
	       	_ItemPed_ApPedM_J = Nothing
	       	_UsrAprov_ApPedM_J = Nothing
	       	_DataAprov_ApPedM_J = Nothing
	       	_CodCargo_ApPedM_J = Nothing
	       	_CodDep_ApPedM_J = Nothing
	       	_NumJusAprov_ApPedM_J = Nothing
	       	_Num_ApPedM_J = Nothing
		End Sub

		''' <summary>
		''' Builds a condition on a column of another join, or on a bare column when FromJoinClause
		''' is Nothing. It is keyed by the column text, so a second call with the same column
		''' returns the first condition and that second call's Operand is not applied.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause as JoinClause, ColumnParameter as UAUADODB.Parameter,  Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim columnName as String
			Dim sql as Talledex.UAU.DAL.JoinCondition

			If FromJoinClause is Nothing Then
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				' For example, a FromJoinClause whose alias is P and a ColumnParameter of
				' @Obra_ApPedM give [P].[Obra_ApPedM]. With FromJoinClause Nothing, the key is
				' just Obra_ApPedM.
				columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey(columnName) Then
				sql = _joinparameter.JoinConditions(columnName)
			Else
				' Unlike the TearOff conditions, the last argument here is Nothing rather than
				' AprovacaoPedMat.
				sql = New Talledex.UAU.DAL.JoinCondition(columnName, ColumnParameter, "", Operand, false, Nothing, nothing)
				_joinparameter.AddJoinCondition(sql)
			End If

			Return sql
		End Function

		''' <summary>
		''' Caches the first TearOff result for this wrapper. ClearJoinConditions resets it.
		''' </summary>
		Public ReadOnly Property Empresa_ApPedM() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _Empresa_ApPedM_J Is Nothing Then
					_Empresa_ApPedM_J = TearOff.Empresa_ApPedM
				End If

				Return _Empresa_ApPedM_J
			End Get
		End Property

		Public ReadOnly Property Obra_ApPedM() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _Obra_ApPedM_J Is Nothing Then
					_Obra_ApPedM_J = TearOff.Obra_ApPedM
				End If

				Return _Obra_ApPedM_J
			End Get
		End Property

		Public ReadOnly Property Insumo_ApPedM() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _Insumo_ApPedM_J Is Nothing Then
					_Insumo_ApPedM_J = TearOff.Insumo_ApPedM
				End If

				Return _Insumo_ApPedM_J
			End Get
		End Property

		Public ReadOnly Property NumPedido_ApPedM() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _NumPedido_ApPedM_J Is Nothing Then
					_NumPedido_ApPedM_J = TearOff.NumPedido_ApPedM
				End If

				Return _NumPedido_ApPedM_J
			End Get
		End Property

		Public ReadOnly Property ItemPed_ApPedM() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _ItemPed_ApPedM_J Is Nothing Then
					_ItemPed_ApPedM_J = TearOff.ItemPed_ApPedM
				End If

				Return _ItemPed_ApPedM_J
			End Get
		End Property

		Public ReadOnly Property UsrAprov_ApPedM() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _UsrAprov_ApPedM_J Is Nothing Then
					_UsrAprov_ApPedM_J = TearOff.UsrAprov_ApPedM
				End If

				Return _UsrAprov_ApPedM_J
			End Get
		End Property

		Public ReadOnly Property DataAprov_ApPedM() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _DataAprov_ApPedM_J Is Nothing Then
					_DataAprov_ApPedM_J = TearOff.DataAprov_ApPedM
				End If

				Return _DataAprov_ApPedM_J
			End Get
		End Property

		Public ReadOnly Property CodCargo_ApPedM() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _CodCargo_ApPedM_J Is Nothing Then
					_CodCargo_ApPedM_J = TearOff.CodCargo_ApPedM
				End If

				Return _CodCargo_ApPedM_J
			End Get
		End Property

		Public ReadOnly Property CodDep_ApPedM() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _CodDep_ApPedM_J Is Nothing Then
					_CodDep_ApPedM_J = TearOff.CodDep_ApPedM
				End If

				Return _CodDep_ApPedM_J
			End Get
		End Property

		Public ReadOnly Property NumJusAprov_ApPedM() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _NumJusAprov_ApPedM_J Is Nothing Then
					_NumJusAprov_ApPedM_J = TearOff.NumJusAprov_ApPedM
				End If

				Return _NumJusAprov_ApPedM_J
			End Get
		End Property

		Public ReadOnly Property Num_ApPedM() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _Num_ApPedM_J Is Nothing Then
					_Num_ApPedM_J = TearOff.Num_ApPedM
				End If

				Return _Num_ApPedM_J
			End Get
		End Property

		''' <summary>
		''' Per-wrapper caches of the TearOff conditions, each Nothing until first read and again
		''' after ClearJoinConditions.
		''' </summary>
		Private _Empresa_ApPedM_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Obra_ApPedM_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Insumo_ApPedM_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _NumPedido_ApPedM_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _ItemPed_ApPedM_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _UsrAprov_ApPedM_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DataAprov_ApPedM_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _CodCargo_ApPedM_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _CodDep_ApPedM_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _NumJusAprov_ApPedM_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Num_ApPedM_J As Talledex.UAU.DAL.JoinCondition = Nothing
		''' <summary>
		''' The join being described. All conditions and result columns added through this wrapper
		''' go to it.
		''' </summary>
		Private _joinparameter As Talledex.UAU.DAL.JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Receives the JoinParameter from the caller. JoinsProxy passes the one it stores under
		''' the requested alias.
		''' </summary>
		Public Sub New(ByVal JParameter as JoinParameter)
			_joinparameter = JParameter
		End Sub
	
	End Class

	''' <summary>
	''' A typed indexer over the base list of joins. Every read with a known alias wraps the stored
	''' JoinParameter in a new JoinClause, so that wrapper's per-column caches do not survive
	''' between reads. The conditions themselves do survive, because they are kept in the
	''' JoinParameter.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Default Public Overloads ReadOnly Property Item( ByVal JoinedAlias  as String ) as JoinClause

			Get
				' An unknown alias returns Nothing rather than throwing, so callers must test the
				' result before using it.
				If(MyBase.Contains(JoinedAlias)) Then 
					return new JoinClause(MyBase.Item(JoinedAlias))
				Else 
					return nothing
				End If
			End get
		End property
	End class


End Class
