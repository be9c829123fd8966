' Maps rows of the PesHash table onto an entity with typed and string accessors for each column,
' builders for filters, aggregates and joins, and the SQL text for insert, update and delete.
' Callers load rows through LoadAll or LoadByPrimaryKey, move the cursor with Item, and read or
' write columns through the typed properties, which all go through the base class field accessors.
' Where, Aggregate and Joins each create one builder per entity on first use, and that builder
' pushes parameters into the shared base Query as its column properties are read. AddNew, Insert
' and Alter take a PesHashInfo object and run ValidaDados before deferring to the base class;
' Delete also removes the matching row from the loaded set.
Imports System.Collections.Specialized


Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Marked MustInherit, so callers work through a derived type; every statement built here targets
''' the table named in QuerySource.
''' </summary>
Public MustInherit Class _PesHash
	Inherits SqlClientEntity

	''' <summary>
	''' One set of field handle slots per entity instance, handed to every GetField call made by the
	''' typed properties below.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New()
		' QuerySource is the table name placed into every SELECT, INSERT and DELETE built in this
		' class and into each Where parameter registration, so changing it redirects all of them
		' at once.
		Me.QuerySource = "PesHash"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim dicParametros As ListDictionary = Nothing
		' Passing Nothing as the parameter dictionary sends no parameter declarations; the
		' statement is plain text that selects every column of every row.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, dicParametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Cod_PHash As Integer) As Boolean
		Dim dicParametros As ListDictionary = New ListDictionary()
		Dim strWhere As String = ""
		' The key value is bound by name through the Cod_PHash parameter, and
		' CriaDeclaracaoParametros turns the dictionary into declaration text placed ahead of the
		' SELECT.
		dicParametros.Add(Parameters.Cod_PHash, Cod_PHash)
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(dicParametros)
		' strWhere is still empty when this line runs, so it adds nothing here; the key condition
		' comes from GetWherePrimaryKey and is appended after "WHERE " in the LoadFromSql call
		' below.
		strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		strWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(strSQL & strWhere, dicParametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Public Function ColumnNamesCOM() As PesHashColumnNames
		' A Static local in an instance method keeps one PesHashColumnNames per entity instance;
		' it is created on the first call and the same object is returned afterwards.
		Static objColumnNames As PesHashColumnNames
		If objColumnNames Is Nothing Then
			objColumnNames = New PesHashColumnNames()
		End If
		Return objColumnNames
	End Function

	''' <summary>
	''' The getter and setter both resolve the column through GetField, passing the cached handle
	''' and the column name, then convert through GetInteger or SetInteger. The typed properties
	''' after this one follow the same pattern with the matching String or DateTime conversion.
	''' </summary>
	Public Overridable Property Cod_PHash() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Cod_PHash, "Cod_PHash"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Cod_PHash, "Cod_PHash"), Value)
		End Set
	End Property

	Public Overridable Property TabOrigem_PHash() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.TabOrigem_PHash, "TabOrigem_PHash"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.TabOrigem_PHash, "TabOrigem_PHash"), Value)
		End Set
	End Property

	Public Overridable Property Campo_PHash() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Campo_PHash, "Campo_PHash"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Campo_PHash, "Campo_PHash"), Value)
		End Set
	End Property

	Public Overridable Property Valor_PHash() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Valor_PHash, "Valor_PHash"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Valor_PHash, "Valor_PHash"), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_PHash() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_PHash, "UsrCad_PHash"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_PHash, "UsrCad_PHash"), Value)
		End Set
	End Property

	Public Overridable Property DtCad_PHash() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtCad_PHash, "DtCad_PHash"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DtCad_PHash, "DtCad_PHash"), Value)
		End Set
	End Property

	Public Overridable Property CodPes_PHash() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_PHash, "CodPes_PHash"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CodPes_PHash, "CodPes_PHash"), Value)
		End Set
	End Property

	Public Overridable Property NumPpt_PHash() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumPpt_PHash, "NumPpt_PHash"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumPpt_PHash, "NumPpt_PHash"), Value)
		End Set
	End Property

	''' <summary>
	''' String twin of Cod_PHash: a null column reads as String.Empty, and assigning String.Empty
	''' stores a database null instead of a value. Any other text is converted by SetIntegerAsString
	''' and written through the typed property, so a round trip of "" leaves the column null. The
	''' other s_ properties keep the same rule for their own columns.
	''' </summary>
	Public Overridable Property s_Cod_PHash() As String
		Get
			' IsColumnNull is tested before GetField, so a null column never reaches the integer
			' conversion.
			If MyBase.IsColumnNull("Cod_PHash") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Cod_PHash, "Cod_PHash"))
			End If
		End Get
		Set(ByVal Value As String)
			' In Visual Basic a Nothing string compares equal to String.Empty, so assigning
			' Nothing also clears the column to null.
			If String.Empty = Value Then
				MyBase.SetColumnNull("Cod_PHash")
			Else
				Me.Cod_PHash = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TabOrigem_PHash() As String
		Get
			If MyBase.IsColumnNull("TabOrigem_PHash") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.TabOrigem_PHash, "TabOrigem_PHash"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("TabOrigem_PHash")
			Else
				Me.TabOrigem_PHash = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Campo_PHash() As String
		Get
			If MyBase.IsColumnNull("Campo_PHash") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Campo_PHash, "Campo_PHash"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Campo_PHash")
			Else
				Me.Campo_PHash = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Valor_PHash() As String
		Get
			If MyBase.IsColumnNull("Valor_PHash") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Valor_PHash, "Valor_PHash"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Valor_PHash")
			Else
				Me.Valor_PHash = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_PHash() As String
		Get
			If MyBase.IsColumnNull("UsrCad_PHash") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_PHash, "UsrCad_PHash"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("UsrCad_PHash")
			Else
				Me.UsrCad_PHash = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For the date column the same rule holds: String.Empty clears the column, and any other text
	''' is parsed by SetDateTimeAsString before it goes through DtCad_PHash.
	''' </summary>
	Public Overridable Property s_DtCad_PHash() As String
		Get
			If MyBase.IsColumnNull("DtCad_PHash") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtCad_PHash, "DtCad_PHash"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DtCad_PHash")
			Else
				Me.DtCad_PHash = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodPes_PHash() As String
		Get
			If MyBase.IsColumnNull("CodPes_PHash") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_PHash, "CodPes_PHash"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodPes_PHash")
			Else
				Me.CodPes_PHash = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumPpt_PHash() As String
		Get
			If MyBase.IsColumnNull("NumPpt_PHash") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPpt_PHash, "NumPpt_PHash"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumPpt_PHash")
			Else
				Me.NumPpt_PHash = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

#Region "Where Clause Novo"
	''' <summary>
	''' Filter builder handed out by the Where property. Each column property creates its
	''' WhereParameter with the Equal operand on first read, registers it with the entity's Query
	''' under QuerySource, and caches it; later reads return the same object, so the condition is
	''' not added twice. WhereClauseReset drops the caches and flushes the Query filters, so the
	''' next read registers a fresh parameter.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created once per clause and shared by all the cached column properties below.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		''' <summary>
		''' Unlike the cached properties of WhereClause, every read of a tear-off property builds a
		''' new WhereParameter and adds it to the Query. Reading Cod_PHash twice here therefore adds
		''' two separate conditions on that column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Cod_PHash() As WhereParameter
				Get
					' The column name comes from ColumnNames and the parameter from Parameters, so
					' both must change together if a column is renamed.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_PHash, Parameters.Cod_PHash, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TabOrigem_PHash() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TabOrigem_PHash, Parameters.TabOrigem_PHash, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Campo_PHash() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Campo_PHash, Parameters.Campo_PHash, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_PHash() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_PHash, Parameters.Valor_PHash, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_PHash() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_PHash, Parameters.UsrCad_PHash, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtCad_PHash() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtCad_PHash, Parameters.DtCad_PHash, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_PHash() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_PHash, Parameters.CodPes_PHash, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPpt_PHash() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPpt_PHash, Parameters.NumPpt_PHash, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read goes through the tear-off, which both creates and registers the
		''' parameter; the result is kept in _Cod_PHash_W, so later reads leave the Query unchanged.
		''' </summary>
		Public ReadOnly Property Cod_PHash() As WhereParameter 
			Get
				If _Cod_PHash_W Is Nothing Then
					_Cod_PHash_W = TearOff.Cod_PHash
				End If
				Return _Cod_PHash_W
			End Get
		End Property

		Public ReadOnly Property TabOrigem_PHash() As WhereParameter 
			Get
				If _TabOrigem_PHash_W Is Nothing Then
					_TabOrigem_PHash_W = TearOff.TabOrigem_PHash
				End If
				Return _TabOrigem_PHash_W
			End Get
		End Property

		Public ReadOnly Property Campo_PHash() As WhereParameter 
			Get
				If _Campo_PHash_W Is Nothing Then
					_Campo_PHash_W = TearOff.Campo_PHash
				End If
				Return _Campo_PHash_W
			End Get
		End Property

		Public ReadOnly Property Valor_PHash() As WhereParameter 
			Get
				If _Valor_PHash_W Is Nothing Then
					_Valor_PHash_W = TearOff.Valor_PHash
				End If
				Return _Valor_PHash_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_PHash() As WhereParameter 
			Get
				If _UsrCad_PHash_W Is Nothing Then
					_UsrCad_PHash_W = TearOff.UsrCad_PHash
				End If
				Return _UsrCad_PHash_W
			End Get
		End Property

		Public ReadOnly Property DtCad_PHash() As WhereParameter 
			Get
				If _DtCad_PHash_W Is Nothing Then
					_DtCad_PHash_W = TearOff.DtCad_PHash
				End If
				Return _DtCad_PHash_W
			End Get
		End Property

		Public ReadOnly Property CodPes_PHash() As WhereParameter 
			Get
				If _CodPes_PHash_W Is Nothing Then
					_CodPes_PHash_W = TearOff.CodPes_PHash
				End If
				Return _CodPes_PHash_W
			End Get
		End Property

		Public ReadOnly Property NumPpt_PHash() As WhereParameter 
			Get
				If _NumPpt_PHash_W Is Nothing Then
					_NumPpt_PHash_W = TearOff.NumPpt_PHash
				End If
				Return _NumPpt_PHash_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column; Nothing means no parameter for that column has been
		''' registered through the cached properties since the last reset.
		''' </summary>
		Private _Cod_PHash_W As WhereParameter = Nothing
		Private _TabOrigem_PHash_W As WhereParameter = Nothing
		Private _Campo_PHash_W As WhereParameter = Nothing
		Private _Valor_PHash_W As WhereParameter = Nothing
		Private _UsrCad_PHash_W As WhereParameter = Nothing
		Private _DtCad_PHash_W As WhereParameter = Nothing
		Private _CodPes_PHash_W As WhereParameter = Nothing
		Private _NumPpt_PHash_W As WhereParameter = Nothing

		''' <summary>
		''' Both halves are needed. Clearing only the caches would leave the old conditions in the
		''' Query, and flushing only the Query would leave cached parameters that are no longer in
		''' it, so reading them would not register them again.
		''' </summary>
		Public Sub WhereClauseReset()

		_Cod_PHash_W = Nothing
		_TabOrigem_PHash_W = Nothing
		_Campo_PHash_W = Nothing
		_Valor_PHash_W = Nothing
		_UsrCad_PHash_W = Nothing
		_DtCad_PHash_W = Nothing
		_CodPes_PHash_W = Nothing
		_NumPpt_PHash_W = Nothing
			Me._entity.Query.FlushWhereParameters()
	
		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class	

	''' <summary>
	''' Built once per entity and shared by every caller, so conditions added through it accumulate
	''' in the same Query until WhereClauseReset runs.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If	
	
			Return _whereClause
		End Get
	End Property
	
	Dim _whereClause as WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Mirrors WhereClause for aggregates. Each cached column property registers an
	''' AggregateParameter with the Query on its first read, the tear-off registers a new one on
	''' every read, and AggregateClauseReset clears the caches and calls FlushAggregateParameters.
	''' Aggregate parameters are added without the table name, unlike where parameters.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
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

		#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Cod_PHash() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_PHash, Parameters.Cod_PHash)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TabOrigem_PHash() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TabOrigem_PHash, Parameters.TabOrigem_PHash)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Campo_PHash() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Campo_PHash, Parameters.Campo_PHash)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_PHash() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_PHash, Parameters.Valor_PHash)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_PHash() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_PHash, Parameters.UsrCad_PHash)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtCad_PHash() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtCad_PHash, Parameters.DtCad_PHash)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_PHash() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_PHash, Parameters.CodPes_PHash)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPpt_PHash() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPpt_PHash, Parameters.NumPpt_PHash)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property Cod_PHash() As AggregateParameter 
			Get
				If _Cod_PHash_W Is Nothing Then
					_Cod_PHash_W = TearOff.Cod_PHash
				End If
				Return _Cod_PHash_W
			End Get
		End Property

		Public ReadOnly Property TabOrigem_PHash() As AggregateParameter 
			Get
				If _TabOrigem_PHash_W Is Nothing Then
					_TabOrigem_PHash_W = TearOff.TabOrigem_PHash
				End If
				Return _TabOrigem_PHash_W
			End Get
		End Property

		Public ReadOnly Property Campo_PHash() As AggregateParameter 
			Get
				If _Campo_PHash_W Is Nothing Then
					_Campo_PHash_W = TearOff.Campo_PHash
				End If
				Return _Campo_PHash_W
			End Get
		End Property

		Public ReadOnly Property Valor_PHash() As AggregateParameter 
			Get
				If _Valor_PHash_W Is Nothing Then
					_Valor_PHash_W = TearOff.Valor_PHash
				End If
				Return _Valor_PHash_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_PHash() As AggregateParameter 
			Get
				If _UsrCad_PHash_W Is Nothing Then
					_UsrCad_PHash_W = TearOff.UsrCad_PHash
				End If
				Return _UsrCad_PHash_W
			End Get
		End Property

		Public ReadOnly Property DtCad_PHash() As AggregateParameter 
			Get
				If _DtCad_PHash_W Is Nothing Then
					_DtCad_PHash_W = TearOff.DtCad_PHash
				End If
				Return _DtCad_PHash_W
			End Get
		End Property

		Public ReadOnly Property CodPes_PHash() As AggregateParameter 
			Get
				If _CodPes_PHash_W Is Nothing Then
					_CodPes_PHash_W = TearOff.CodPes_PHash
				End If
				Return _CodPes_PHash_W
			End Get
		End Property

		Public ReadOnly Property NumPpt_PHash() As AggregateParameter 
			Get
				If _NumPpt_PHash_W Is Nothing Then
					_NumPpt_PHash_W = TearOff.NumPpt_PHash
				End If
				Return _NumPpt_PHash_W
			End Get
		End Property

		Private _Cod_PHash_W As AggregateParameter = Nothing
		Private _TabOrigem_PHash_W As AggregateParameter = Nothing
		Private _Campo_PHash_W As AggregateParameter = Nothing
		Private _Valor_PHash_W As AggregateParameter = Nothing
		Private _UsrCad_PHash_W As AggregateParameter = Nothing
		Private _DtCad_PHash_W As AggregateParameter = Nothing
		Private _CodPes_PHash_W As AggregateParameter = Nothing
		Private _NumPpt_PHash_W As AggregateParameter = Nothing

		''' <summary>
		''' Same pairing as WhereClauseReset: the caches and the Query's aggregate list are cleared
		''' together, so the next read registers a fresh parameter.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Cod_PHash_W = Nothing
		_TabOrigem_PHash_W = Nothing
		_Campo_PHash_W = Nothing
		_Valor_PHash_W = Nothing
		_UsrCad_PHash_W = Nothing
		_DtCad_PHash_W = Nothing
		_CodPes_PHash_W = Nothing
		_NumPpt_PHash_W = Nothing
			Me._entity.Query.FlushAggregateParameters()
	
		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class	

	''' <summary>
	''' One AggregateClause per entity, created on first access and reused afterwards.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If	
			Return _aggregateClause
		End Get
	End Property
	
	Dim _aggregateClause as AggregateClause = Nothing
#End Region	

	''' <summary>
	''' Builds a parameterized INSERT from the same parameter list used for updates, leaving out the
	''' identity key so the database assigns it.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		Dim strSQL As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim strColumnsSQL As System.Text.StringBuilder = New System.Text.StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)
		
		' Cod_PHash is skipped in both the column list and the placeholder list. The remaining
		' parameter names, with "@" removed, are used directly as column names, so they must match
		' the table's columns.
		For Each CustomParam As UAUADODB.Parameter In cmd.Parameters
			If CustomParam.Name <> Parameters.Cod_PHash.Name Then	
				strSQL.Append("[")
				strSQL.Append(CustomParam.Name.Replace("@",""))
				strSQL.Append("],")
				' Placeholders are positional "?", so their order is the order in which
				' CreateParameters appended the parameters. The seven non-key columns yield
				' "?,?,?,?,?,?,?," before the trailing comma is cut below.
				strColumnsSQL.Append("?,")
			End If			
		Next	
			
		Dim prmIdentityField As UAUADODB.Parameter = New UAUADODB.Parameter()
		' The key parameter, appended last by CreateParameters, becomes an output parameter bound
		' to the final "?", which receives SCOPE_IDENTITY() after the insert. Moving Cod_PHash
		' earlier in CreateParameters would shift the placeholders and bind values to the wrong
		' columns.
		cmd.Parameters(Parameters.Cod_PHash.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

		' ToString(0, Length - 1) drops the trailing comma from each list, so
		' "[TabOrigem_PHash],...,[NumPpt_PHash]," becomes "[TabOrigem_PHash],...,[NumPpt_PHash]".
		' Neither list is empty here because CreateParameters adds seven non-key parameters.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() { QuerySource, strSQL.ToString(0, strSQL.Length - 1), strColumnsSQL.ToString(0, strColumnsSQL.Length - 1), "?" })
		Return cmd
	
	End Function
	
	''' <summary>
	''' The base class turns the full parameter list, key included, into the UPDATE text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	
		CreateParameters(cmd)	
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	
	End Function	


	''' <summary>
	''' Only the key parameter is attached. Its declaration text comes first, and the DELETE that
	''' follows is filtered by the base class primary-key condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		
		Dim strSQL As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		cmd.Parameters.Append(Parameters.Cod_PHash)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
			
		cmd.CommandText += "DELETE FROM [" & QuerySource & "]" & " WHERE " & MyBase.GetWherePrimaryKey()

		Return cmd
	
	End Function	
	
	''' <summary>
	''' GetInsertCommand depends on this fixed order: the seven data columns come first and
	''' Cod_PHash last, so the key's placeholder is the one after SCOPE_IDENTITY.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	
		cmd.Parameters.Append(Parameters.TabOrigem_PHash)
		cmd.Parameters.Append(Parameters.Campo_PHash)
		cmd.Parameters.Append(Parameters.Valor_PHash)
		cmd.Parameters.Append(Parameters.UsrCad_PHash)
		cmd.Parameters.Append(Parameters.DtCad_PHash)
		cmd.Parameters.Append(Parameters.CodPes_PHash)
		cmd.Parameters.Append(Parameters.NumPpt_PHash)
		cmd.Parameters.Append(Parameters.Cod_PHash)
	End Sub	
			
	''' <summary>
	''' The single primary-key column is also the identity column, so the key is never supplied on
	''' insert and is read back instead.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String() 
		Return New String() { ColumnNames.Cod_PHash}
	End Function
	
	Protected Overrides Function GetIdentityField() As String
		Return ColumnNames.Cod_PHash
	End Function

	''' <summary>
	''' Positions the cursor by zero-based index. An index of zero or less goes to the first row,
	''' and index 2 moves twice from the first row to reach the third. An index at or beyond
	''' RowCount moves RowCount - 1 times and leaves the cursor on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' With RowCount 0, every index lands in this branch because 0 >= 0; Rewind runs and the
		' loop bound of -2 makes no moves.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			For i As Integer = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' The proxy is created and passed to Query.SetJoins only once; afterwards the same list is
	''' returned, so joins added to it stay attached to this entity's Query.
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

	Dim _joins As JoinsProxy = Nothing
	
#Region "Joins Clause"
	''' <summary>
	''' Wraps one JoinParameter taken from the JoinsProxy. Conditions are stored in the
	''' JoinParameter's JoinConditions dictionary, keyed by column name, so they survive even though
	''' JoinsProxy hands out a new JoinClause on every lookup. The per-column fields here cache only
	''' within one JoinClause object.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		
		Public ReadOnly Property TearOff As TearOffJoinParameter 
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "JoinParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal JParameter As JoinParameter)
				Me._clause = JParameter
			End Sub
		
	
		''' <summary>
		''' Looks up an existing condition for the column before creating one, so repeated reads
		''' through this tear-off, or through another JoinClause for the same alias, return the same
		''' condition instead of adding a duplicate. A new condition compares the column with the
		''' Cod_PHash parameter using Equal and names PesHash as its table; the other columns below
		''' follow the same pattern.
		''' </summary>
		Public ReadOnly Property Cod_PHash() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Cod_PHash") Then
					where = Me._clause.JoinConditions("Cod_PHash")
				Else
					where = New JoinCondition("Cod_PHash", Parameters.Cod_PHash, "", WhereParameter.Operand.Equal, False, Nothing, "PesHash")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property TabOrigem_PHash() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("TabOrigem_PHash") Then
					where = Me._clause.JoinConditions("TabOrigem_PHash")
				Else
					where = New JoinCondition("TabOrigem_PHash", Parameters.TabOrigem_PHash, "", WhereParameter.Operand.Equal, False, Nothing, "PesHash")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Campo_PHash() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Campo_PHash") Then
					where = Me._clause.JoinConditions("Campo_PHash")
				Else
					where = New JoinCondition("Campo_PHash", Parameters.Campo_PHash, "", WhereParameter.Operand.Equal, False, Nothing, "PesHash")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Valor_PHash() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Valor_PHash") Then
					where = Me._clause.JoinConditions("Valor_PHash")
				Else
					where = New JoinCondition("Valor_PHash", Parameters.Valor_PHash, "", WhereParameter.Operand.Equal, False, Nothing, "PesHash")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_PHash() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("UsrCad_PHash") Then
					where = Me._clause.JoinConditions("UsrCad_PHash")
				Else
					where = New JoinCondition("UsrCad_PHash", Parameters.UsrCad_PHash, "", WhereParameter.Operand.Equal, False, Nothing, "PesHash")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DtCad_PHash() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("DtCad_PHash") Then
					where = Me._clause.JoinConditions("DtCad_PHash")
				Else
					where = New JoinCondition("DtCad_PHash", Parameters.DtCad_PHash, "", WhereParameter.Operand.Equal, False, Nothing, "PesHash")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property CodPes_PHash() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("CodPes_PHash") Then
					where = Me._clause.JoinConditions("CodPes_PHash")
				Else
					where = New JoinCondition("CodPes_PHash", Parameters.CodPes_PHash, "", WhereParameter.Operand.Equal, False, Nothing, "PesHash")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NumPpt_PHash() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("NumPpt_PHash") Then
					where = Me._clause.JoinConditions("NumPpt_PHash")
				Else
					where = New JoinCondition("NumPpt_PHash", Parameters.NumPpt_PHash, "", WhereParameter.Operand.Equal, False, Nothing, "PesHash")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


			Private _clause as JoinParameter
		End Class
		#End Region	

		''' <summary>
		''' Cached per JoinClause; the tear-off already reuses the dictionary entry, so the cache
		''' only saves the lookup.
		''' </summary>
		Public ReadOnly Property Cod_PHash() As JoinCondition
			Get
				If _Cod_PHash_J Is Nothing Then
					_Cod_PHash_J = TearOff.Cod_PHash
				End If
				Return _Cod_PHash_J
			End Get
		End Property

		Public ReadOnly Property TabOrigem_PHash() As JoinCondition
			Get
				If _TabOrigem_PHash_J Is Nothing Then
					_TabOrigem_PHash_J = TearOff.TabOrigem_PHash
				End If
				Return _TabOrigem_PHash_J
			End Get
		End Property

		Public ReadOnly Property Campo_PHash() As JoinCondition
			Get
				If _Campo_PHash_J Is Nothing Then
					_Campo_PHash_J = TearOff.Campo_PHash
				End If
				Return _Campo_PHash_J
			End Get
		End Property

		Public ReadOnly Property Valor_PHash() As JoinCondition
			Get
				If _Valor_PHash_J Is Nothing Then
					_Valor_PHash_J = TearOff.Valor_PHash
				End If
				Return _Valor_PHash_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_PHash() As JoinCondition
			Get
				If _UsrCad_PHash_J Is Nothing Then
					_UsrCad_PHash_J = TearOff.UsrCad_PHash
				End If
				Return _UsrCad_PHash_J
			End Get
		End Property

		Public ReadOnly Property DtCad_PHash() As JoinCondition
			Get
				If _DtCad_PHash_J Is Nothing Then
					_DtCad_PHash_J = TearOff.DtCad_PHash
				End If
				Return _DtCad_PHash_J
			End Get
		End Property

		Public ReadOnly Property CodPes_PHash() As JoinCondition
			Get
				If _CodPes_PHash_J Is Nothing Then
					_CodPes_PHash_J = TearOff.CodPes_PHash
				End If
				Return _CodPes_PHash_J
			End Get
		End Property

		Public ReadOnly Property NumPpt_PHash() As JoinCondition
			Get
				If _NumPpt_PHash_J Is Nothing Then
					_NumPpt_PHash_J = TearOff.NumPpt_PHash
				End If
				Return _NumPpt_PHash_J
			End Get
		End Property

		Private _Cod_PHash_J As JoinCondition = Nothing
		Private _TabOrigem_PHash_J As JoinCondition = Nothing
		Private _Campo_PHash_J As JoinCondition = Nothing
		Private _Valor_PHash_J As JoinCondition = Nothing
		Private _UsrCad_PHash_J As JoinCondition = Nothing
		Private _DtCad_PHash_J As JoinCondition = Nothing
		Private _CodPes_PHash_J As JoinCondition = Nothing
		Private _NumPpt_PHash_J As JoinCondition = Nothing

		''' <summary>
		''' Result columns are kept on the wrapped JoinParameter rather than on this clause, so they
		''' persist across JoinClause instances for the same alias.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
	
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

	
		''' <summary>
		''' Clears the shared dictionary together with the caches; clearing only the caches would
		''' let the tear-off find the old conditions again.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Cod_PHash_J = Nothing
			_TabOrigem_PHash_J = Nothing
			_Campo_PHash_J = Nothing
			_Valor_PHash_J = Nothing
			_UsrCad_PHash_J = Nothing
			_DtCad_PHash_J = Nothing
			_CodPes_PHash_J = Nothing
			_NumPpt_PHash_J = Nothing
		End Sub

		''' <summary>
		''' Keys the condition by a column name taken from the parameter with its "@" removed.
		''' Without a source clause the name is bare, such as "Cod_PHash", which is the same key the
		''' tear-off uses. With a source clause the name is qualified by that clause's alias, so
		''' alias "P" gives "[P].[Cod_PHash]". If the key already exists, the stored condition is
		''' returned as it is, and the Operand argument is not applied to it.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim ColumnName As String
			If FromJoinClause Is Nothing Then
				ColumnName = ColumnParameter.Name.Replace("@","")
			Else
				ColumnName =  "[" &  FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@","") & "]"
			End If

			If Not Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				Dim jc As JoinCondition 
				' The condition is created with the Operand passed in.
				jc = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(jc) 
				Return jc 
			Else
				Return Me._joinparameter.JoinConditions(ColumnName)
			End If
		End Function
	
			Private _joinparameter as JoinParameter
			Private _tearOff As TearOffJoinParameter
	End Class	

	''' <summary>
	''' An alias lookup returns Nothing when no join with that alias is in the list, so callers must
	''' check before reading conditions. When the alias is found, a fresh JoinClause wraps the
	''' stored JoinParameter on every lookup.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

#End Region	

	''' <summary>
	''' Single validation entry point for AddNew, Insert and Alter; any exception from the null
	''' checks reaches the caller unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objPesHashInfo As PesHashInfo)
		Try
			ValidaDadosNotNull(objPesHashInfo)
		Catch ex as exception
			Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE(ByVal Cod_PHash As Integer)
	End Sub

	''' <summary>
	''' Collects the name of every missing required field, each followed by a comma, and throws once
	''' with the whole list. For example, if TabOrigem_PHash and Valor_PHash are Nothing, the
	''' message is "TabOrigem_PHash,Valor_PHash,". CodPes_PHash and NumPpt_PHash are not checked,
	''' and AddNew and GetInfoData both allow those two to be null.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objPesHashInfo As PesHashInfo)
		Dim strMsg As String = ""
		Try
			If objPesHashInfo.TabOrigem_PHash Is Nothing Then
				strMsg = strMsg & "TabOrigem_PHash,"
			End If
			
			If objPesHashInfo.Campo_PHash Is Nothing Then
				strMsg = strMsg & "Campo_PHash,"
			End If
			
			If objPesHashInfo.Valor_PHash Is Nothing Then
				strMsg = strMsg & "Valor_PHash,"
			End If
			
			If objPesHashInfo.UsrCad_PHash Is Nothing Then
				strMsg = strMsg & "UsrCad_PHash,"
			End If
			
			If objPesHashInfo.DtCad_PHash = "#12:00:00 AM#" Then
				strMsg = strMsg & "DtCad_PHash,"
			End If
			
			If strMsg <> "" Then
				Throw new ExceptionValoresInvalidos("",strMsg)
			End If
		Catch ex as exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' When rows are loaded, FindByPrimaryKey positions the cursor on the row whose key matches the
	''' info object. Only if no row matches (EOF) is a new row added; otherwise the values of the
	''' found row are replaced. With no rows loaded, a new row is always added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objPesHashInfo as PesHashInfo)
		Try
			ValidaDados(objPesHashInfo)
		
			If Me.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objPesHashInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Cod_PHash is never copied, so a new row's key is left to the identity column and an
			' existing row keeps its own key.
			Me.TabOrigem_PHash = objPesHashInfo.TabOrigem_PHash
			Me.Campo_PHash = objPesHashInfo.Campo_PHash
			Me.Valor_PHash = objPesHashInfo.Valor_PHash
			Me.UsrCad_PHash = objPesHashInfo.UsrCad_PHash
			Me.DtCad_PHash = objPesHashInfo.DtCad_PHash
			' A null in the info object is copied as a null column instead of going through the
			' Integer property.
			If objPesHashInfo.IsColumnNull(objPesHashInfo.ColumnNames().CodPes_PHash) Then
				Me.SetColumnNull(objPesHashInfo.ColumnNames().CodPes_PHash)
			Else
				Me.CodPes_PHash = objPesHashInfo.CodPes_PHash
			End If
			If objPesHashInfo.IsColumnNull(objPesHashInfo.ColumnNames().NumPpt_PHash) Then
				Me.SetColumnNull(objPesHashInfo.ColumnNames().NumPpt_PHash)
			Else
				Me.NumPpt_PHash = objPesHashInfo.NumPpt_PHash
			End If
		Catch ex as exception
			Throw
		End Try
	End Sub	

	''' <summary>
	''' Returns the Cod_PHash held by the info object after the base insert, so the caller receives
	''' the new key only if the base Insert writes it back into that object.
	''' </summary>
	Public Function Insert(ByVal objPesHashInfo As PesHashInfo) As Integer
		Try
			ValidaDados(objPesHashInfo)
			MyBase.Insert(CType(objPesHashInfo,Info))
			return objPesHashInfo.Cod_PHash
		Catch ex as exception
			Throw
		End Try
	End Function	

	''' <summary>
	''' Validates the same required fields as Insert before handing the update to the base class.
	''' </summary>
	Public Sub Alter(ByVal objPesHashInfo As PesHashInfo)
		Try
			ValidaDados(objPesHashInfo)
			MyBase.Alter(CType(objPesHashInfo,Info))
		Catch ex as exception
			Throw
		End Try
	End Sub	

	''' <summary>
	''' Builds an info object that carries only the key and routes it through the other Delete
	''' overload, so both paths share the cleanup of the loaded rows.
	''' </summary>
	Public Sub Delete(ByVal Cod_PHash as Integer)
		Try	
			ValidaDELETE(Cod_PHash)
			Dim objPesHashInfo as PesHashInfo = new PesHashInfo()
			objPesHashInfo.Cod_PHash = Cod_PHash
			Delete(objPesHashInfo)
		Catch ex as exception
			Throw
		End Try
	End Sub	

	''' <summary>
	''' Deletes through the base class and then updates the loaded rows to match. If any rows are
	''' loaded, it saves the cursor position and filter, finds the row with the same key, deletes it
	''' from the default view and accepts that change for the current row only, and then restores
	''' the position and filter.
	''' </summary>
	Public Sub Delete(ByVal objPesHashInfo As PesHashInfo)
		Dim objPesHash As PesHash = New PesHash()
		Try
			ValidaDELETE(objPesHashInfo.Cod_PHash)
			MyBase.Delete(CType(objPesHashInfo,Info))
			' With no rows loaded there is nothing to remove locally, so only the base Delete
			' runs.
			If Me.RowCount <> 0 Then
				Me.ArmazenarPosicaoEFiltro()
				' A fresh object that carries only the key is used for the search, so Cod_PHash
				' alone decides which loaded row is removed.
				Dim objPesHashInfoKey As PesHashInfo = new PesHashInfo()
				objPesHashInfoKey.Cod_PHash = objPesHashInfo.Cod_PHash
				MyBase.FindByPrimaryKey(objPesHashInfoKey)
				If Not Me.DefaultView.EOF Then			
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If
	
		Catch ex as exception
			Throw
		End Try
	End Sub	

	Public Function GetInfoData() As PesHashInfo
		Dim objPesHashInfo as PesHashInfo = new PesHashInfo()
		
		' Fields are copied only when the cursor is at neither end. Otherwise the returned
		' object keeps its defaults.
		If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then
			' The key is copied too, so the returned object can be passed to Alter or Delete to
			' target the same row.
			objPesHashInfo.Cod_PHash = Me.Cod_PHash
			objPesHashInfo.TabOrigem_PHash = Me.TabOrigem_PHash
			objPesHashInfo.Campo_PHash = Me.Campo_PHash
			objPesHashInfo.Valor_PHash = Me.Valor_PHash
			objPesHashInfo.UsrCad_PHash = Me.UsrCad_PHash
			objPesHashInfo.DtCad_PHash = Me.DtCad_PHash
			' When a nullable column is null, the info object keeps its own default for that field
			' instead of receiving a value.
			If Not Me.IsColumnNull("CodPes_PHash") Then
				objPesHashInfo.CodPes_PHash = Me.CodPes_PHash
			End If
			If Not Me.IsColumnNull("NumPpt_PHash") Then
				objPesHashInfo.NumPpt_PHash = Me.NumPpt_PHash
			End If
		End If

		Return objPesHashInfo
	End Function

#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter again on every read. Names carry the "@" prefix that
	''' the insert and join code remove to get column names. Sizes are 100, 100, 2048 and 8 for the
	''' text columns and 0 for the Int and DateTime ones.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _ 
	Public Class Parameters	
	
		 Public Shared ReadOnly Property Cod_PHash As UAUADODB.Parameter
			Get	
				Return UAUADODBUtil.CriaADODBAParameter("@Cod_PHash", SqlDbType.Int, 0)
			End Get
		End Property
	
		 Public Shared ReadOnly Property TabOrigem_PHash As UAUADODB.Parameter
			Get	
				Return UAUADODBUtil.CriaADODBAParameter("@TabOrigem_PHash", SqlDbType.VarChar, 100)
			End Get
		End Property
	
		 Public Shared ReadOnly Property Campo_PHash As UAUADODB.Parameter
			Get	
				Return UAUADODBUtil.CriaADODBAParameter("@Campo_PHash", SqlDbType.VarChar, 100)
			End Get
		End Property
	
		 Public Shared ReadOnly Property Valor_PHash As UAUADODB.Parameter
			Get	
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_PHash", SqlDbType.VarChar, 2048)
			End Get
		End Property
	
		 Public Shared ReadOnly Property UsrCad_PHash As UAUADODB.Parameter
			Get	
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_PHash", SqlDbType.VarChar, 8)
			End Get
		End Property
	
		 Public Shared ReadOnly Property DtCad_PHash As UAUADODB.Parameter
			Get	
				Return UAUADODBUtil.CriaADODBAParameter("@DtCad_PHash", SqlDbType.DateTime, 0)
			End Get
		End Property
	
		 Public Shared ReadOnly Property CodPes_PHash As UAUADODB.Parameter
			Get	
				Return UAUADODBUtil.CriaADODBAParameter("@CodPes_PHash", SqlDbType.Int, 0)
			End Get
		End Property
	
		 Public Shared ReadOnly Property NumPpt_PHash As UAUADODB.Parameter
			Get	
				Return UAUADODBUtil.CriaADODBAParameter("@NumPpt_PHash", SqlDbType.Int, 0)
			End Get
		End Property
	
	End Class

#End Region	


	''' <summary>
	''' The constants equal the parameter names without "@". The join tear-offs use the same strings
	''' as dictionary keys, and GetPrimaryKeyFields and GetIdentityField read the key name from
	''' here.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _ 
	Public Class ColumnNames
		
		Public Const Cod_PHash As String = "Cod_PHash"
		Public Const TabOrigem_PHash As String = "TabOrigem_PHash"
		Public Const Campo_PHash As String = "Campo_PHash"
		Public Const Valor_PHash As String = "Valor_PHash"
		Public Const UsrCad_PHash As String = "UsrCad_PHash"
		Public Const DtCad_PHash As String = "DtCad_PHash"
		Public Const CodPes_PHash As String = "CodPes_PHash"
		Public Const NumPpt_PHash As String = "NumPpt_PHash"

	End Class

	''' <summary>
	''' One field handle slot per column, passed to GetField by the typed properties; each slot
	''' starts as Nothing.
	''' </summary>
	Private Class MyFields

		Public Property Cod_PHash As UAUADODB.Field  
			Get 
				Return _Cod_PHash
			End Get
			Set
				_Cod_PHash = Value
			End Set
		End Property
	
		Private _Cod_PHash As UAUADODB.Field  
	
		Public Property TabOrigem_PHash As UAUADODB.Field  
			Get 
				Return _TabOrigem_PHash
			End Get
			Set
				_TabOrigem_PHash = Value
			End Set
		End Property
	
		Private _TabOrigem_PHash As UAUADODB.Field  
	
		Public Property Campo_PHash As UAUADODB.Field  
			Get 
				Return _Campo_PHash
			End Get
			Set
				_Campo_PHash = Value
			End Set
		End Property
	
		Private _Campo_PHash As UAUADODB.Field  
	
		Public Property Valor_PHash As UAUADODB.Field  
			Get 
				Return _Valor_PHash
			End Get
			Set
				_Valor_PHash = Value
			End Set
		End Property
	
		Private _Valor_PHash As UAUADODB.Field  
	
		Public Property UsrCad_PHash As UAUADODB.Field  
			Get 
				Return _UsrCad_PHash
			End Get
			Set
				_UsrCad_PHash = Value
			End Set
		End Property
	
		Private _UsrCad_PHash As UAUADODB.Field  
	
		Public Property DtCad_PHash As UAUADODB.Field  
			Get 
				Return _DtCad_PHash
			End Get
			Set
				_DtCad_PHash = Value
			End Set
		End Property
	
		Private _DtCad_PHash As UAUADODB.Field  
	
		Public Property CodPes_PHash As UAUADODB.Field  
			Get 
				Return _CodPes_PHash
			End Get
			Set
				_CodPes_PHash = Value
			End Set
		End Property
	
		Private _CodPes_PHash As UAUADODB.Field  
	
		Public Property NumPpt_PHash As UAUADODB.Field  
			Get 
				Return _NumPpt_PHash
			End Get
			Set
				_NumPpt_PHash = Value
			End Set
		End Property
	
		Private _NumPpt_PHash As UAUADODB.Field  
	
	End Class	

	''' <summary>
	''' Copy of ColumnNames that exposes the constants as instance properties for COM clients;
	''' ColumnNamesCOM hands out one per entity.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _ 
	Public Class PesHashColumnNames

		Public ReadOnly Property Cod_PHash As String
			Get
				Return ColumnNames.Cod_PHash
			End Get
		End Property	

		Public ReadOnly Property TabOrigem_PHash As String
			Get
				Return ColumnNames.TabOrigem_PHash
			End Get
		End Property	

		Public ReadOnly Property Campo_PHash As String
			Get
				Return ColumnNames.Campo_PHash
			End Get
		End Property	

		Public ReadOnly Property Valor_PHash As String
			Get
				Return ColumnNames.Valor_PHash
			End Get
		End Property	

		Public ReadOnly Property UsrCad_PHash As String
			Get
				Return ColumnNames.UsrCad_PHash
			End Get
		End Property	

		Public ReadOnly Property DtCad_PHash As String
			Get
				Return ColumnNames.DtCad_PHash
			End Get
		End Property	

		Public ReadOnly Property CodPes_PHash As String
			Get
				Return ColumnNames.CodPes_PHash
			End Get
		End Property	

		Public ReadOnly Property NumPpt_PHash As String
			Get
				Return ColumnNames.NumPpt_PHash
			End Get
		End Property	

	End Class

End Class
