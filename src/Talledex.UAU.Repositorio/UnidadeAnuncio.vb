' Maps rows of the UnidadeAnuncio table to a recordset-backed entity built on SqlClientEntity. It
' offers typed and string accessors for the eight columns, loading of the whole table or of one
' row by its four-column key, and ADODB insert, update and delete commands. The nested
' WhereClause, AggregateClause and JoinClause objects add filter, aggregate and join parameters to
' the entity's Query, and each caches one parameter per column until it is reset. The Info-based
' methods validate a UnidadeAnuncioInfo, hand it to the base class and keep the loaded recordset
' in step. AddNew overwrites a loaded row with the same key or appends a new one, and Delete also
' removes the matching loaded row. The Parameters and ColumnNames classes supply the parameter
' definitions and column-name strings that the other members share.
#Region "Includes"
Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL
#End Region

''' <summary>
''' Abstract base for the entity. QuerySource, set in the constructor, names the table in every SQL
''' string and query parameter built here.
''' </summary>
Public MustInherit Class _UnidadeAnuncio
	Inherits Talledex.UAU.DAL.SqlClientEntity

	#Region "Where Clause"
	''' <summary>
	''' Returned by the entity's Where property, one per entity. It holds one cached WhereParameter
	''' per column, so reading a column property twice adds only one condition to the query.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

		#Region "TearOff's"
		''' <summary>
		''' Unlike the cached properties of WhereClause, every read of a property here builds a new
		''' Equal WhereParameter and registers it with the entity's Query. Two reads therefore add
		''' two conditions.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffWhereParameter

			''' <summary>
			''' Keeps the owning clause so each property can reach that clause's entity, its Query
			''' and its QuerySource.
			''' </summary>
			Public Sub New(clause As WhereClause)
				Me._clause = clause
			End Sub
	
	
			Public ReadOnly Property Empresa_uanu() As WhereParameter
				Get
					' The returned object is the same instance passed to AddWhereParemeter on the
					' next line, so changes made to it afterwards apply to the registered
					' condition.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_uanu, Parameters.Empresa_uanu, WhereParameter.Operand.Equal)
					' Registers the condition against QuerySource, the table name the entity
					' constructor set.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProdUdt_uanu() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ProdUdt_uanu, Parameters.ProdUdt_uanu, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPerUdt_uanu() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPerUdt_uanu, Parameters.NumPerUdt_uanu, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAnu_uanu() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAnu_uanu, Parameters.NumAnu_uanu, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValAnuncio_uanu() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValAnuncio_uanu, Parameters.ValAnuncio_uanu, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anuncio_uanu() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anuncio_uanu, Parameters.Anuncio_uanu, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoContrato_uanu() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoContrato_uanu, Parameters.TipoContrato_uanu, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCim_uanu() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCim_uanu, Parameters.NumCim_uanu, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	'TearOff's

		''' <summary>
		''' Lazy cache. The first read creates and registers a condition through TearOff, and later
		''' reads return that same object. For example, reading Where.Empresa_uanu three times adds
		''' one condition, not three, until WhereClauseReset clears the cache.
		''' </summary>
		Public ReadOnly Property Empresa_uanu() As WhereParameter 
			Get
				If _Empresa_uanu_W Is Nothing Then
					_Empresa_uanu_W = TearOff.Empresa_uanu
				End If
				Return _Empresa_uanu_W
			End Get
		End Property

		Public ReadOnly Property ProdUdt_uanu() As WhereParameter 
			Get
				If _ProdUdt_uanu_W Is Nothing Then
					_ProdUdt_uanu_W = TearOff.ProdUdt_uanu
				End If
				Return _ProdUdt_uanu_W
			End Get
		End Property

		Public ReadOnly Property NumPerUdt_uanu() As WhereParameter 
			Get
				If _NumPerUdt_uanu_W Is Nothing Then
					_NumPerUdt_uanu_W = TearOff.NumPerUdt_uanu
				End If
				Return _NumPerUdt_uanu_W
			End Get
		End Property

		Public ReadOnly Property NumAnu_uanu() As WhereParameter 
			Get
				If _NumAnu_uanu_W Is Nothing Then
					_NumAnu_uanu_W = TearOff.NumAnu_uanu
				End If
				Return _NumAnu_uanu_W
			End Get
		End Property

		Public ReadOnly Property ValAnuncio_uanu() As WhereParameter 
			Get
				If _ValAnuncio_uanu_W Is Nothing Then
					_ValAnuncio_uanu_W = TearOff.ValAnuncio_uanu
				End If
				Return _ValAnuncio_uanu_W
			End Get
		End Property

		Public ReadOnly Property Anuncio_uanu() As WhereParameter 
			Get
				If _Anuncio_uanu_W Is Nothing Then
					_Anuncio_uanu_W = TearOff.Anuncio_uanu
				End If
				Return _Anuncio_uanu_W
			End Get
		End Property

		Public ReadOnly Property TipoContrato_uanu() As WhereParameter 
			Get
				If _TipoContrato_uanu_W Is Nothing Then
					_TipoContrato_uanu_W = TearOff.TipoContrato_uanu
				End If
				Return _TipoContrato_uanu_W
			End Get
		End Property

		Public ReadOnly Property NumCim_uanu() As WhereParameter 
			Get
				If _NumCim_uanu_W Is Nothing Then
					_NumCim_uanu_W = TearOff.NumCim_uanu
				End If
				Return _NumCim_uanu_W
			End Get
		End Property

		''' <summary>
		''' A field left as Nothing means no condition has been registered for that column since the
		''' last reset. The properties above fill these fields.
		''' </summary>
		Private _Empresa_uanu_W As WhereParameter = Nothing
		Private _ProdUdt_uanu_W As WhereParameter = Nothing
		Private _NumPerUdt_uanu_W As WhereParameter = Nothing
		Private _NumAnu_uanu_W As WhereParameter = Nothing
		Private _ValAnuncio_uanu_W As WhereParameter = Nothing
		Private _Anuncio_uanu_W As WhereParameter = Nothing
		Private _TipoContrato_uanu_W As WhereParameter = Nothing
		Private _NumCim_uanu_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the per-column caches and flushes the Query's where parameters in one step.
		''' Clearing only the caches would let the next read add a second condition next to the old
		''' one. Flushing only the query would leave cached objects pointing at conditions that were
		''' already removed.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_uanu_W = Nothing
			_ProdUdt_uanu_W = Nothing
			_NumPerUdt_uanu_W = Nothing
			_NumAnu_uanu_W = Nothing
			_ValAnuncio_uanu_W = Nothing
			_Anuncio_uanu_W = Nothing
			_TipoContrato_uanu_W = Nothing
			_NumCim_uanu_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The owning entity, whose Query receives every parameter. TearOffWhereParameter reaches
		''' it through this clause.
		''' </summary>
		Private _entity as BusinessEntity
		Public Sub New(entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Created once per clause and kept across resets. It stores no parameters of its own, only
		''' the link back to this clause.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If (_tearOff Is Nothing) Then
					_tearOff = new TearOffWhereParameter(Me)
				End If
				
				Return _tearOff
			End Get
		End Property
	End Class
	#End Region	


	#Region "Aggregate Clause"
	''' <summary>
	''' Uses the same caching scheme as WhereClause, but for AggregateParameter objects, which are
	''' added with AddAggregateParameter and take no operand.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each read builds and adds a new aggregate parameter. The cached properties of
		''' AggregateClause are what prevent duplicates.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Empresa_uanu() As AggregateParameter
				Get
					' Unlike the where tear-off, no operand or query source is passed here, only
					' the column name and its parameter definition.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_uanu, Parameters.Empresa_uanu)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProdUdt_uanu() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProdUdt_uanu, Parameters.ProdUdt_uanu)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPerUdt_uanu() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPerUdt_uanu, Parameters.NumPerUdt_uanu)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAnu_uanu() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAnu_uanu, Parameters.NumAnu_uanu)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValAnuncio_uanu() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValAnuncio_uanu, Parameters.ValAnuncio_uanu)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anuncio_uanu() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anuncio_uanu, Parameters.Anuncio_uanu)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoContrato_uanu() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoContrato_uanu, Parameters.TipoContrato_uanu)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCim_uanu() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCim_uanu, Parameters.NumCim_uanu)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	'AggregateParameter TearOff's

		''' <summary>
		''' Cached like the WhereClause properties: the first read adds the aggregate, and later
		''' reads return it until AggregateClauseReset runs.
		''' </summary>
		Public ReadOnly Property Empresa_uanu() As AggregateParameter 
			Get
				If _Empresa_uanu_W Is Nothing Then
					_Empresa_uanu_W = TearOff.Empresa_uanu
				End If
				Return _Empresa_uanu_W
			End Get
		End Property

		Public ReadOnly Property ProdUdt_uanu() As AggregateParameter 
			Get
				If _ProdUdt_uanu_W Is Nothing Then
					_ProdUdt_uanu_W = TearOff.ProdUdt_uanu
				End If
				Return _ProdUdt_uanu_W
			End Get
		End Property

		Public ReadOnly Property NumPerUdt_uanu() As AggregateParameter 
			Get
				If _NumPerUdt_uanu_W Is Nothing Then
					_NumPerUdt_uanu_W = TearOff.NumPerUdt_uanu
				End If
				Return _NumPerUdt_uanu_W
			End Get
		End Property

		Public ReadOnly Property NumAnu_uanu() As AggregateParameter 
			Get
				If _NumAnu_uanu_W Is Nothing Then
					_NumAnu_uanu_W = TearOff.NumAnu_uanu
				End If
				Return _NumAnu_uanu_W
			End Get
		End Property

		Public ReadOnly Property ValAnuncio_uanu() As AggregateParameter 
			Get
				If _ValAnuncio_uanu_W Is Nothing Then
					_ValAnuncio_uanu_W = TearOff.ValAnuncio_uanu
				End If
				Return _ValAnuncio_uanu_W
			End Get
		End Property

		Public ReadOnly Property Anuncio_uanu() As AggregateParameter 
			Get
				If _Anuncio_uanu_W Is Nothing Then
					_Anuncio_uanu_W = TearOff.Anuncio_uanu
				End If
				Return _Anuncio_uanu_W
			End Get
		End Property

		Public ReadOnly Property TipoContrato_uanu() As AggregateParameter 
			Get
				If _TipoContrato_uanu_W Is Nothing Then
					_TipoContrato_uanu_W = TearOff.TipoContrato_uanu
				End If
				Return _TipoContrato_uanu_W
			End Get
		End Property

		Public ReadOnly Property NumCim_uanu() As AggregateParameter 
			Get
				If _NumCim_uanu_W Is Nothing Then
					_NumCim_uanu_W = TearOff.NumCim_uanu
				End If
				Return _NumCim_uanu_W
			End Get
		End Property

		Private _Empresa_uanu_W As AggregateParameter = Nothing
		Private _ProdUdt_uanu_W As AggregateParameter = Nothing
		Private _NumPerUdt_uanu_W As AggregateParameter = Nothing
		Private _NumAnu_uanu_W As AggregateParameter = Nothing
		Private _ValAnuncio_uanu_W As AggregateParameter = Nothing
		Private _Anuncio_uanu_W As AggregateParameter = Nothing
		Private _TipoContrato_uanu_W As AggregateParameter = Nothing
		Private _NumCim_uanu_W As AggregateParameter = Nothing

		''' <summary>
		''' Resets the caches and flushes the Query's aggregate list together, for the same reason
		''' WhereClauseReset pairs the two steps.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_uanu_W = Nothing
		_ProdUdt_uanu_W = Nothing
		_NumPerUdt_uanu_W = Nothing
		_NumAnu_uanu_W = Nothing
		_ValAnuncio_uanu_W = Nothing
		_Anuncio_uanu_W = Nothing
		_TipoContrato_uanu_W = Nothing
		_NumCim_uanu_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity as BusinessEntity
		Public Sub New(entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _tearOff As TearOffAggregateParameter
		''' <summary>
		''' Built on first read and then reused. It only links back to this clause.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If (_tearOff Is Nothing) Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	End Class
	#End Region	

	''' <summary>
	''' Holds one Field slot per column. Each typed property passes its slot to GetField together
	''' with the column name.
	''' </summary>
	Private fields As MyFields = new MyFields()
	''' <summary>
	''' Both clauses start as Nothing and are created on first use by the Where and Aggregate
	''' properties.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing

		''' <summary>
		''' The table name set here is used by LoadAll, LoadByPrimaryKey, the insert, update and
		''' delete commands, and every where parameter.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "UnidadeAnuncio"
		End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	''' <summary>
	''' Reads every row and column of the table with no filter, and returns the Boolean that
	''' LoadFromSql gives.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
		
	End Function

	''' <summary>
	''' Builds a declaration prefix from the four key values, then appends the SELECT and the base
	''' class's key predicate. The values are added to parms in the order Empresa, ProdUdt,
	''' NumPerUdt, NumAnu, which differs from the argument order.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Empresa_uanu As Int16, NumAnu_uanu As Int32, NumPerUdt_uanu As Int32, ProdUdt_uanu As Int32) As Boolean

		Dim parms as ListDictionary = New ListDictionary()

		Dim whereSql As String = ""
		parms.Add(Parameters.Empresa_uanu, Empresa_uanu)
		parms.Add(Parameters.ProdUdt_uanu, ProdUdt_uanu)
		parms.Add(Parameters.NumPerUdt_uanu, NumPerUdt_uanu)
		parms.Add(Parameters.NumAnu_uanu, NumAnu_uanu)
		Dim sql as String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
		' whereSql is still empty here, so sql ends with "WHERE " and the key predicate is only
		' appended in the LoadFromSql call below. The declaration prefix stays ahead of the
		' SELECT.
		sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereSql

		whereSql = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql + whereSql, parms)
		
	End Function

	''' <summary>
	''' Created by the first call to ColumnNamesCOM and reused after that.
	''' </summary>
	Private atr As UnidadeAnuncioColumnNames

	''' <summary>
	''' Gives COM callers the column names as instance properties, because the ColumnNames class
	''' holding the constants is marked not visible to COM.
	''' </summary>
	Public Function ColumnNamesCOM() As UnidadeAnuncioColumnNames
		If (atr Is Nothing) Then
			atr = new UnidadeAnuncioColumnNames()
		End If
		
		Return atr
	End Function

	#Region "Properties"
	''' <summary>
	''' Each typed property reads or writes the current recordset row through GetField, which takes
	''' the MyFields slot and the column name. The Get and Set helper matches the type declared in
	''' Parameters, here SmallInt to Int16.
	''' </summary>
	Public Overridable Property Empresa_uanu() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_uanu, ColumnNames.Empresa_uanu))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_uanu, ColumnNames.Empresa_uanu), value)
		End Set
	End Property

	Public Overridable Property ProdUdt_uanu() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.ProdUdt_uanu, ColumnNames.ProdUdt_uanu))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.ProdUdt_uanu, ColumnNames.ProdUdt_uanu), value)
		End Set
	End Property

	Public Overridable Property NumPerUdt_uanu() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumPerUdt_uanu, ColumnNames.NumPerUdt_uanu))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumPerUdt_uanu, ColumnNames.NumPerUdt_uanu), value)
		End Set
	End Property

	Public Overridable Property NumAnu_uanu() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumAnu_uanu, ColumnNames.NumAnu_uanu))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumAnu_uanu, ColumnNames.NumAnu_uanu), value)
		End Set
	End Property

	''' <summary>
	''' Read and written as Double, which matches the adDouble type of its parameter.
	''' </summary>
	Public Overridable Property ValAnuncio_uanu() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValAnuncio_uanu, ColumnNames.ValAnuncio_uanu))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValAnuncio_uanu, ColumnNames.ValAnuncio_uanu), value)
		End Set
	End Property

	''' <summary>
	''' Anuncio_uanu is the only column that ValidaDadosNotNull requires to be set.
	''' </summary>
	Public Overridable Property Anuncio_uanu() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Anuncio_uanu, ColumnNames.Anuncio_uanu))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Anuncio_uanu, ColumnNames.Anuncio_uanu), value)
		End Set
	End Property

	''' <summary>
	''' Handled as Byte, which matches the TinyInt type of its parameter.
	''' </summary>
	Public Overridable Property TipoContrato_uanu() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoContrato_uanu, ColumnNames.TipoContrato_uanu))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoContrato_uanu, ColumnNames.TipoContrato_uanu), value)
		End Set
	End Property

	Public Overridable Property NumCim_uanu() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCim_uanu, ColumnNames.NumCim_uanu))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumCim_uanu, ColumnNames.NumCim_uanu), value)
		End Set
	End Property


	''' <summary>
	''' String forms of the typed properties. A null column reads as String.Empty. Assigning
	''' String.Empty sets the column to null instead of converting it. Nothing does the same, since
	''' VB string equality treats Nothing as empty.
	''' </summary>
	Public Overridable Property s_Empresa_uanu() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_uanu) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_uanu, ColumnNames.Empresa_uanu))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(ColumnNames.Empresa_uanu)
			Else
				' Non-empty text is converted by SetShortAsString and written through the typed
				' property, so it takes the same field path as a direct assignment.
				Me.Empresa_uanu = MyBase.SetShortAsString(value)
			End If		
		End Set
	End Property

	Public Overridable Property s_ProdUdt_uanu() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ProdUdt_uanu) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.ProdUdt_uanu, ColumnNames.ProdUdt_uanu))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(ColumnNames.ProdUdt_uanu)
			Else
				Me.ProdUdt_uanu = MyBase.SetIntegerAsString(value)
			End If		
		End Set
	End Property

	Public Overridable Property s_NumPerUdt_uanu() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumPerUdt_uanu) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumPerUdt_uanu, ColumnNames.NumPerUdt_uanu))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(ColumnNames.NumPerUdt_uanu)
			Else
				Me.NumPerUdt_uanu = MyBase.SetIntegerAsString(value)
			End If		
		End Set
	End Property

	Public Overridable Property s_NumAnu_uanu() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumAnu_uanu) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumAnu_uanu, ColumnNames.NumAnu_uanu))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(ColumnNames.NumAnu_uanu)
			Else
				Me.NumAnu_uanu = MyBase.SetIntegerAsString(value)
			End If		
		End Set
	End Property

	Public Overridable Property s_ValAnuncio_uanu() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ValAnuncio_uanu) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValAnuncio_uanu, ColumnNames.ValAnuncio_uanu))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(ColumnNames.ValAnuncio_uanu)
			Else
				Me.ValAnuncio_uanu = MyBase.SetDoubleAsString(value)
			End If		
		End Set
	End Property

	''' <summary>
	''' For this text column an empty string cannot be stored through this property; assigning one
	''' makes the column null.
	''' </summary>
	Public Overridable Property s_Anuncio_uanu() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Anuncio_uanu) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Anuncio_uanu, ColumnNames.Anuncio_uanu))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(ColumnNames.Anuncio_uanu)
			Else
				Me.Anuncio_uanu = MyBase.SetStringAsString(value)
			End If		
		End Set
	End Property

	Public Overridable Property s_TipoContrato_uanu() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TipoContrato_uanu) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoContrato_uanu, ColumnNames.TipoContrato_uanu))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(ColumnNames.TipoContrato_uanu)
			Else
				Me.TipoContrato_uanu = MyBase.SetByteAsString(value)
			End If		
		End Set
	End Property

	Public Overridable Property s_NumCim_uanu() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumCim_uanu) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCim_uanu, ColumnNames.NumCim_uanu))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(ColumnNames.NumCim_uanu)
			Else
				Me.NumCim_uanu = MyBase.SetIntegerAsString(value)
			End If		
		End Set
	End Property


	
	''' <summary>
	''' Created on first read and kept for the entity's lifetime. To drop filters, call
	''' WhereClauseReset on it; reading Where again returns the same clause.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = new WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property
		
	''' <summary>
	''' Created once like Where. AggregateClauseReset drops its aggregates from the query.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = new AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get		
	End Property
	
	''' <summary>
	''' The column list and the placeholders are both built from the parameters CreateParameters
	''' appends, so they share one order. With the eight parameters, campos1 becomes
	''' "[Empresa_uanu],...,[NumCim_uanu]," and campos2 becomes "?,?,?,?,?,?,?,?,". ToString(0,
	''' Length - 1) then drops the trailing comma of each.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd as UAUADODB.Command = new CommandClass()

		Dim campos1 as New System.Text.StringBuilder
		Dim campos2 as New System.Text.StringBuilder
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		Dim p as UAUADODB.Parameter
		For Each p In cmd.Parameters
			campos1.Append("[")
				' The column name is the parameter name with its @ removed, so the names in
				' Parameters must equal the table's column names.
				campos1.Append(p.Name.Replace("@",""))
				campos1.Append("],")
				campos2.Append("?,")
		Next
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, campos1.ToString(0,campos1.Length -1), campos2.ToString(0, campos2.Length -1))
		Return cmd
	End Function

	''' <summary>
	''' The update text comes from GetSQLUpdate, given the same eight parameters the insert uses.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = new CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Only the four key parameters are appended. The declaration prefix from
	''' CriaDeclaracaoParametros comes before the DELETE, whose predicate comes from
	''' GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim campos1 as New System.Text.StringBuilder
		Dim cmd As UAUADODB.Command = new CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Empresa_uanu)
		cmd.Parameters.Append(Parameters.ProdUdt_uanu)
		cmd.Parameters.Append(Parameters.NumPerUdt_uanu)
		cmd.Parameters.Append(Parameters.NumAnu_uanu)


		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' Appends all eight columns in a fixed order. GetInsertCommand builds its column list and its
	''' positional ? placeholders from this order, so reordering here changes both together.
	''' </summary>
	Private Sub CreateParameters(cmd as UAUADODB.Command)

		cmd.Parameters.Append(Parameters.Empresa_uanu)
		cmd.Parameters.Append(Parameters.ProdUdt_uanu)
		cmd.Parameters.Append(Parameters.NumPerUdt_uanu)
		cmd.Parameters.Append(Parameters.NumAnu_uanu)
		cmd.Parameters.Append(Parameters.ValAnuncio_uanu)
		cmd.Parameters.Append(Parameters.Anuncio_uanu)
		cmd.Parameters.Append(Parameters.TipoContrato_uanu)
		cmd.Parameters.Append(Parameters.NumCim_uanu)
	End Sub

	''' <summary>
	''' Returns the four key columns in an array of four strings; Dim columns(3) gives indexes 0 to
	''' 3.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Dim columns(3) As String
		columns(0) = "Empresa_uanu"
		columns(1) = "NumAnu_uanu"
		columns(2) = "NumPerUdt_uanu"
		columns(3) = "ProdUdt_uanu"
		
		Return columns
	End Function

	''' <summary>
	''' Moves the cursor by rewinding and then stepping forward, so the cost grows with Index. With
	''' RowCount 5, Index 2 makes two MoveNext calls and lands on the third row. Index 7 makes four
	''' calls and leaves the cursor on the last row. Index 0 or a negative value leaves it on the
	''' first row.
	''' </summary>
	public Sub Item(Index as Integer)
		' With an empty recordset, Index 0 takes this branch. The loop bounds 0 to -2 then run no
		' iterations, which leaves only the Rewind.
		IF (Index >= Me.RowCount) then
			Me.Rewind() 
			FOR i as System.int32 = 0 to Me.RowCount - 2
				Me.MoveNext()
			NEXT
		ElseIf (Index <= 0) then 
			Me.Rewind() 
		Else
			Me.Rewind()
			FOR i as System.int32 = 0 To Index -1
				Me.MoveNext()
			NEXT
		End If
		
	end Sub
	#End Region
	
	''' <summary>
	''' The proxy is created on first read and handed to Query.SetJoins at that moment, so joins
	''' added through it reach the query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			
			Return _joins
		End Get
	End Property
	Private _joins As JoinsProxy = Nothing


#Region "Joined Classes"

	''' <summary>
	''' Wraps one JoinParameter taken from JoinsProxy. It offers per-column join conditions on this
	''' table, plus conditions that compare against columns of another joined alias.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause
	
	#Region "JoinParameter TearOff for JoinClause"
	''' <summary>
	''' Unlike the where tear-off, a read here first looks for an existing condition in
	''' JoinConditions under the column name. Repeated reads of one column then return the same
	''' condition, even through different JoinClause wrappers over the same join parameter.
	''' </summary>
	<ComVisible(false)>
	Public Class TearOffJoinParameter

		Public Sub New(clause As JoinParameter)
			Me._clause = clause
		End Sub
	
			Public ReadOnly Property Empresa_uanu() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_uanu) Then
						where = _clause.JoinConditions(ColumnNames.Empresa_uanu)
					Else
						' A new condition is built with the Equal operand and the table name
						' UnidadeAnuncio, then added to the join parameter so that later reads can
						' find it.
						where = new JoinCondition(ColumnNames.Empresa_uanu, Parameters.Empresa_uanu, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeAnuncio")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ProdUdt_uanu() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ProdUdt_uanu) Then
						where = _clause.JoinConditions(ColumnNames.ProdUdt_uanu)
					Else
						where = new JoinCondition(ColumnNames.ProdUdt_uanu, Parameters.ProdUdt_uanu, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeAnuncio")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumPerUdt_uanu() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumPerUdt_uanu) Then
						where = _clause.JoinConditions(ColumnNames.NumPerUdt_uanu)
					Else
						where = new JoinCondition(ColumnNames.NumPerUdt_uanu, Parameters.NumPerUdt_uanu, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeAnuncio")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumAnu_uanu() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumAnu_uanu) Then
						where = _clause.JoinConditions(ColumnNames.NumAnu_uanu)
					Else
						where = new JoinCondition(ColumnNames.NumAnu_uanu, Parameters.NumAnu_uanu, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeAnuncio")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ValAnuncio_uanu() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ValAnuncio_uanu) Then
						where = _clause.JoinConditions(ColumnNames.ValAnuncio_uanu)
					Else
						where = new JoinCondition(ColumnNames.ValAnuncio_uanu, Parameters.ValAnuncio_uanu, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeAnuncio")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Anuncio_uanu() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Anuncio_uanu) Then
						where = _clause.JoinConditions(ColumnNames.Anuncio_uanu)
					Else
						where = new JoinCondition(ColumnNames.Anuncio_uanu, Parameters.Anuncio_uanu, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeAnuncio")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property TipoContrato_uanu() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.TipoContrato_uanu) Then
						where = _clause.JoinConditions(ColumnNames.TipoContrato_uanu)
					Else
						where = new JoinCondition(ColumnNames.TipoContrato_uanu, Parameters.TipoContrato_uanu, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeAnuncio")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumCim_uanu() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumCim_uanu) Then
						where = _clause.JoinConditions(ColumnNames.NumCim_uanu)
					Else
						where = new JoinCondition(ColumnNames.NumCim_uanu, Parameters.NumCim_uanu, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeAnuncio")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


		Private _clause as JoinParameter
	End Class
	#End Region	' JoinParameter TearOff for JoinClause

		''' <summary>
		''' JoinsProxy creates a new wrapper on every indexer read, so the _J caches below last only
		''' as long as this instance.
		''' </summary>
		Public Sub New(JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Returns the cached condition, or fetches one through TearOff, which reuses any condition
		''' the join parameter already holds for this column.
		''' </summary>
		Public ReadOnly Property Empresa_uanu() As JoinCondition 
			Get
				If _Empresa_uanu_J Is Nothing Then
					_Empresa_uanu_J = TearOff.Empresa_uanu
				End If
				Return _Empresa_uanu_J
			End Get
		End Property

		Public ReadOnly Property ProdUdt_uanu() As JoinCondition 
			Get
				If _ProdUdt_uanu_J Is Nothing Then
					_ProdUdt_uanu_J = TearOff.ProdUdt_uanu
				End If
				Return _ProdUdt_uanu_J
			End Get
		End Property

		Public ReadOnly Property NumPerUdt_uanu() As JoinCondition 
			Get
				If _NumPerUdt_uanu_J Is Nothing Then
					_NumPerUdt_uanu_J = TearOff.NumPerUdt_uanu
				End If
				Return _NumPerUdt_uanu_J
			End Get
		End Property

		Public ReadOnly Property NumAnu_uanu() As JoinCondition 
			Get
				If _NumAnu_uanu_J Is Nothing Then
					_NumAnu_uanu_J = TearOff.NumAnu_uanu
				End If
				Return _NumAnu_uanu_J
			End Get
		End Property

		Public ReadOnly Property ValAnuncio_uanu() As JoinCondition 
			Get
				If _ValAnuncio_uanu_J Is Nothing Then
					_ValAnuncio_uanu_J = TearOff.ValAnuncio_uanu
				End If
				Return _ValAnuncio_uanu_J
			End Get
		End Property

		Public ReadOnly Property Anuncio_uanu() As JoinCondition 
			Get
				If _Anuncio_uanu_J Is Nothing Then
					_Anuncio_uanu_J = TearOff.Anuncio_uanu
				End If
				Return _Anuncio_uanu_J
			End Get
		End Property

		Public ReadOnly Property TipoContrato_uanu() As JoinCondition 
			Get
				If _TipoContrato_uanu_J Is Nothing Then
					_TipoContrato_uanu_J = TearOff.TipoContrato_uanu
				End If
				Return _TipoContrato_uanu_J
			End Get
		End Property

		Public ReadOnly Property NumCim_uanu() As JoinCondition 
			Get
				If _NumCim_uanu_J Is Nothing Then
					_NumCim_uanu_J = TearOff.NumCim_uanu
				End If
				Return _NumCim_uanu_J
			End Get
		End Property

		Private _Empresa_uanu_J As JoinCondition = Nothing
		Private _ProdUdt_uanu_J As JoinCondition = Nothing
		Private _NumPerUdt_uanu_J As JoinCondition = Nothing
		Private _NumAnu_uanu_J As JoinCondition = Nothing
		Private _ValAnuncio_uanu_J As JoinCondition = Nothing
		Private _Anuncio_uanu_J As JoinCondition = Nothing
		Private _TipoContrato_uanu_J As JoinCondition = Nothing
		Private _NumCim_uanu_J As JoinCondition = Nothing

		''' <summary>
		''' Passes the column name to the join parameter so it is added to the result columns taken
		''' from the joined table.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub 

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the join parameter's conditions and this wrapper's caches together. Clearing
		''' only one of them would leave cached conditions that are no longer in the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_uanu_J = Nothing
			Me._ProdUdt_uanu_J = Nothing
			Me._NumPerUdt_uanu_J = Nothing
			Me._NumAnu_uanu_J = Nothing
			Me._ValAnuncio_uanu_J = Nothing
			Me._Anuncio_uanu_J = Nothing
			Me._TipoContrato_uanu_J = Nothing
			Me._NumCim_uanu_J = Nothing
		End Sub
		
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim join As JoinCondition
			Dim JoinedColumn As String

			If FromJoinClause Is Nothing Then
				JoinedColumn = ColumnParameter.Name.Replace("@","")
			Else
				JoinedColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(JoinedColumn) Then
				join = Me._joinparameter.JoinConditions(JoinedColumn)
			Else
				' The last argument is Nothing here, where the tear-off conditions pass
				' UnidadeAnuncio.
				join = new JoinCondition(JoinedColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(join)
			End If

			return join
		End Function

	Private _joinparameter as JoinParameter
	Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Built on first read around the same join parameter this clause wraps.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
		Get
			If (_tearOff Is Nothing) then
				_tearOff = new TearOffJoinParameter(_joinparameter)
			End If
			
			Return _tearOff
		End Get
		End Property
	End Class

''' <summary>
''' A typed view over the list of join parameters that returns JoinClause wrappers by alias.
''' </summary>
<ComVisible(False)>
Public Class JoinsProxy
	Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

	''' <summary>
	''' Returns Nothing for an unknown alias instead of throwing. Each hit wraps the stored
	''' JoinParameter in a new JoinClause.
	''' </summary>
	Public Default Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
		Get
			If me.Contains(JoinedAlias) Then
				Return New JoinClause(MyBase.Item(JoinedAlias))
			Else
				Return Nothing
			End If
		End Get
	End Property

End Class
#End Region	


	''' <summary>
	''' Runs the not-null check. The bare Throw passes the exception on to the caller with its
	''' original stack trace.
	''' </summary>
	Private Sub ValidaDados(objUnidadeAnuncioInfo As UnidadeAnuncioInfo)

		Try
		ValidaDadosNotNull(objUnidadeAnuncioInfo)
				
		Catch ex As Exception
		   throw
		End Try
	End Sub

	Private Sub ValidaDELETE(Empresa_uanu As Int16,NumAnu_uanu As Int32,NumPerUdt_uanu As Int32,ProdUdt_uanu As Int32)
	End Sub

	''' <summary>
	''' Collects the names of missing required columns into strErro, each followed by a comma, and
	''' throws ExceptionValoresInvalidos once if any were found. Only Anuncio_uanu is checked, so a
	''' Nothing value gives the list "Anuncio_uanu,".
	''' </summary>
	Private Sub ValidaDadosNotNull(objUnidadeAnuncioInfo As UnidadeAnuncioInfo)
	
		Dim strErro As String = ""

	    Try
			If objUnidadeAnuncioInfo.Anuncio_uanu Is Nothing Then
				strErro += "Anuncio_uanu,"
			End If
		
			If strErro <> "" Then
				Throw New ExceptionValoresInvalidos("", strErro)
			End If

		Catch ex As Exception
		   throw
		End Try
	End Sub

	''' <summary>
	''' Works as an upsert on the loaded recordset. If rows are loaded and one has the same key, the
	''' cursor stays on that row and its columns are overwritten; otherwise a new row is appended.
	''' </summary>
	Public Overloads Sub AddNew(objUnidadeAnuncioInfo As UnidadeAnuncioInfo)
		
	    Try
			ValidaDados(objUnidadeAnuncioInfo)
           
			If Not Me.RowCount = 0 Then
					Me.FindByPrimaryKey(objUnidadeAnuncioInfo)
				' FindByPrimaryKey leaves the view at EOF when no row matches, and that EOF is the
				' signal to append.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				' With nothing loaded, the key search is skipped and a row is always appended.
				MyBase.AddNew()
			End If
			
			Me.Empresa_uanu = objUnidadeAnuncioInfo.Empresa_uanu
			Me.ProdUdt_uanu = objUnidadeAnuncioInfo.ProdUdt_uanu
			Me.NumPerUdt_uanu = objUnidadeAnuncioInfo.NumPerUdt_uanu
			Me.NumAnu_uanu = objUnidadeAnuncioInfo.NumAnu_uanu
			Me.ValAnuncio_uanu = objUnidadeAnuncioInfo.ValAnuncio_uanu
			Me.Anuncio_uanu = objUnidadeAnuncioInfo.Anuncio_uanu
			Me.TipoContrato_uanu = objUnidadeAnuncioInfo.TipoContrato_uanu

			' NumCim_uanu is the only column whose null state is copied from the data object. All
			' the others are assigned as values.
			if objUnidadeAnuncioInfo.IsColumnNull(objUnidadeAnuncioInfo.ColumnNames().NumCim_uanu) Then
				Me.SetColumnNull(objUnidadeAnuncioInfo.ColumnNames().NumCim_uanu)
			Else
				Me.NumCim_uanu = objUnidadeAnuncioInfo.NumCim_uanu
			End If
			
		Catch ex As Exception
		   throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs first, so a missing Anuncio_uanu stops the call before MyBase.Insert.
	''' </summary>
	Public Sub Insert(objUnidadeAnuncioInfo As UnidadeAnuncioInfo)
	
	    Try
			ValidaDados(objUnidadeAnuncioInfo)
			MyBase.Insert(objUnidadeAnuncioInfo)
	
		Catch ex As Exception
		   throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs before MyBase.Alter, so an invalid data object never reaches the base
	''' update.
	''' </summary>
	Public Sub Alter(objUnidadeAnuncioInfo As UnidadeAnuncioInfo)
	
	    Try
			ValidaDados(objUnidadeAnuncioInfo)
			MyBase.Alter(objUnidadeAnuncioInfo)
	
		Catch ex As Exception
		   throw
		End Try
	End Sub

	''' <summary>
	''' Builds a data object holding only the four key columns and passes it to the Info overload,
	''' so its other columns keep their default values there.
	''' </summary>
	Public Sub Delete(Empresa_uanu As Int16,NumAnu_uanu As Int32,NumPerUdt_uanu As Int32,ProdUdt_uanu As Int32)
	
	    Dim objInfo As UnidadeAnuncioInfo 
		
		Try
			ValidaDELETE(Empresa_uanu,NumAnu_uanu,NumPerUdt_uanu,ProdUdt_uanu)
			objInfo = New UnidadeAnuncioInfo()
			objInfo.Empresa_uanu = Empresa_uanu
			objInfo.ProdUdt_uanu = ProdUdt_uanu
			objInfo.NumPerUdt_uanu = NumPerUdt_uanu
			objInfo.NumAnu_uanu = NumAnu_uanu
			Delete(objInfo)
	
		Catch ex As Exception
		   throw
		End Try
	End Sub
	
    ''' <summary>
    ''' Deletes through the base class. Then, if rows are loaded, it removes the matching row from
    ''' the local recordset too, so the loaded data stops showing the deleted row.
    ''' </summary>
    Public Sub Delete(objUnidadeAnuncioInfo As UnidadeAnuncioInfo)
	
		Dim objUnidadeAnuncio As New UnidadeAnuncio()
		Dim objInfo as UnidadeAnuncioInfo 
		Try
			ValidaDELETE(objUnidadeAnuncioInfo.Empresa_uanu,objUnidadeAnuncioInfo.NumAnu_uanu,objUnidadeAnuncioInfo.NumPerUdt_uanu,objUnidadeAnuncioInfo.ProdUdt_uanu)
			MyBase.Delete(objUnidadeAnuncioInfo)
           
			If Not Me.RowCount = 0 Then
				' The position and filter are saved before FindByPrimaryKey moves the cursor, and
				' restored afterwards to put back the caller's view.
				Me.ArmazenarPosicaoEFiltro()
                ' The search uses a fresh object that holds only the four key columns copied from
                ' the argument.
                objInfo = New UnidadeAnuncioInfo()
                objInfo.Empresa_uanu = objUnidadeAnuncioInfo.Empresa_uanu
                objInfo.ProdUdt_uanu = objUnidadeAnuncioInfo.ProdUdt_uanu
                objInfo.NumPerUdt_uanu = objUnidadeAnuncioInfo.NumPerUdt_uanu
                objInfo.NumAnu_uanu = objUnidadeAnuncioInfo.NumAnu_uanu

                Me.FindByPrimaryKey(objInfo)
				If Not Me.DefaultView.EOF Then
					' Both calls act only on the current row, which is the one FindByPrimaryKey
					' found.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges( AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If

	
		Catch ex As Exception
		   throw
		End Try
	End Sub
	
	''' <summary>
	''' With no current row (BOF or EOF, as in an empty recordset) a new data object with default
	''' values is returned, with no error. When NumCim_uanu is null in the current row, the data
	''' object's NumCim_uanu is left unassigned.
	''' </summary>
	Public Function GetInfoData() As UnidadeAnuncioInfo
	
		Dim objInfo As New UnidadeAnuncioInfo()
		
		If DefaultView.EOF OrElse DefaultView.BOF Then

		Else
			objInfo.Empresa_uanu = Me.Empresa_uanu
			objInfo.ProdUdt_uanu = Me.ProdUdt_uanu
			objInfo.NumPerUdt_uanu = Me.NumPerUdt_uanu
			objInfo.NumAnu_uanu = Me.NumAnu_uanu
			objInfo.ValAnuncio_uanu = Me.ValAnuncio_uanu
			objInfo.Anuncio_uanu = Me.Anuncio_uanu
			objInfo.TipoContrato_uanu = Me.TipoContrato_uanu

			If Not Me.IsColumnNull("NumCim_uanu") Then
				objInfo.NumCim_uanu = Me.NumCim_uanu
			End If
		
		End If 
		
		Return objInfo
	End Function


	''' <summary>
	''' Shared definitions of each column's ADODB parameter: its @-prefixed name, its type and its
	''' size. Each property calls the factory on every read instead of returning a stored object.
	''' GetInsertCommand strips these names to get the column names.
	''' </summary>
	<ComVisible(false)> _
	Public class Parameters 
		
		Public Shared ReadOnly Property Empresa_uanu As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_uanu", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
			
	
		Public Shared ReadOnly Property ProdUdt_uanu As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ProdUdt_uanu", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
			
	
		Public Shared ReadOnly Property NumPerUdt_uanu As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPerUdt_uanu", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
			
	
		Public Shared ReadOnly Property NumAnu_uanu As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumAnu_uanu", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
			
	
		Public Shared ReadOnly Property ValAnuncio_uanu As UAUADODB.Parameter
			Get
				' Declared with an ADODB DataTypeEnum and the two size arguments 18 and 6, whereas
				' the other parameters use a SqlDbType and a single size.
				Return UAUADODBUtil.CriaADODBAParameter("@ValAnuncio_uanu", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
			
	
		Public Shared ReadOnly Property Anuncio_uanu As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anuncio_uanu", System.Data.SqlDbType.NText, 1073741823)
			End Get
		End Property
			
	
		Public Shared ReadOnly Property TipoContrato_uanu As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoContrato_uanu", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
			
	
		Public Shared ReadOnly Property NumCim_uanu As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCim_uanu", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
			
	End Class

	''' <summary>
	''' A COM class instance that exposes the same strings as ColumnNames to COM clients through
	''' ColumnNamesCOM. Keep both lists in step when a column changes.
	''' </summary>
	<ComClass()> _
    Public Class UnidadeAnuncioColumnNames

			Public ReadOnly Property Empresa_uanu() As String
			Get
				Return "Empresa_uanu"
			 End Get
			End Property

			Public ReadOnly Property ProdUdt_uanu() As String
			Get
				Return "ProdUdt_uanu"
			 End Get
			End Property

			Public ReadOnly Property NumPerUdt_uanu() As String
			Get
				Return "NumPerUdt_uanu"
			 End Get
			End Property

			Public ReadOnly Property NumAnu_uanu() As String
			Get
				Return "NumAnu_uanu"
			 End Get
			End Property

			Public ReadOnly Property ValAnuncio_uanu() As String
			Get
				Return "ValAnuncio_uanu"
			 End Get
			End Property

			Public ReadOnly Property Anuncio_uanu() As String
			Get
				Return "Anuncio_uanu"
			 End Get
			End Property

			Public ReadOnly Property TipoContrato_uanu() As String
			Get
				Return "TipoContrato_uanu"
			 End Get
			End Property

			Public ReadOnly Property NumCim_uanu() As String
			Get
				Return "NumCim_uanu"
			 End Get
			End Property

	End Class

	''' <summary>
	''' Compile-time constants used as column keys throughout the class: in GetField, IsColumnNull
	''' and SetColumnNull calls, and in the where, aggregate and join parameters.
	''' </summary>
	<ComVisible(false)> _
	Public class ColumnNames
		Public Const Empresa_uanu As String = "Empresa_uanu"
		Public Const ProdUdt_uanu As String = "ProdUdt_uanu"
		Public Const NumPerUdt_uanu As String = "NumPerUdt_uanu"
		Public Const NumAnu_uanu As String = "NumAnu_uanu"
		Public Const ValAnuncio_uanu As String = "ValAnuncio_uanu"
		Public Const Anuncio_uanu As String = "Anuncio_uanu"
		Public Const TipoContrato_uanu As String = "TipoContrato_uanu"
		Public Const NumCim_uanu As String = "NumCim_uanu"

	End Class

	''' <summary>
	''' One Field slot per column, passed to GetField by each typed property.
	''' </summary>
	Private class MyFields
		Public Property Empresa_uanu As UAUADODB.Field
		Public Property ProdUdt_uanu As UAUADODB.Field
		Public Property NumPerUdt_uanu As UAUADODB.Field
		Public Property NumAnu_uanu As UAUADODB.Field
		Public Property ValAnuncio_uanu As UAUADODB.Field
		Public Property Anuncio_uanu As UAUADODB.Field
		Public Property TipoContrato_uanu As UAUADODB.Field
		Public Property NumCim_uanu As UAUADODB.Field

	End Class
End Class
