' Maps rows of the RelAdmObraProcVinc table onto an abstract SqlClientEntity. All nine columns
' together form the primary key, and each is read and written through typed and string-typed
' properties. Queries are built through three lazily created helpers, Where, Aggregate and Joins,
' which register parameters or conditions with the entity's shared Query and cache them per column
' until reset. Loading runs text commands built from QuerySource, while the insert, update and
' delete commands bind the same nine ADODB parameters in a fixed order taken from Parameters. The
' Info-based methods check the two string key columns before passing the object to the base class,
' and Delete also removes the matching row from the rows already loaded.
#Region "Includes"
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Runtime.InteropServices
#End Region

Public MustInherit Class _RelAdmObraProcVinc
	Inherits SqlClientEntity

#Region "Where Clause"
	''' <summary>
	''' Collects equality filters on the entity's columns. Each column property registers at most
	''' one WhereParameter with the entity Query until WhereClauseReset is called.
	''' </summary>
	<ComVisible(False)> Public Class WhereClause

#Region "TearOff's"
		''' <summary>
		''' Builds a fresh equality WhereParameter on each property read and adds it to the entity
		''' Query under QuerySource. Reading the same property twice therefore registers two
		''' filters; the cached properties of WhereClause avoid that.
		''' </summary>
		<ComVisible(False)> Public Class TearOffWhereParameter

			''' <summary>
			''' Keeps the owning clause so the properties can reach its entity through
			''' _clause._entity.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_RelProcVinc() As WhereParameter
				Get
					' Each filter pairs the column name with the Parameters entry of the same name
					' and the Equal operand. The other eight tear-off properties follow the same
					' pattern for their own columns.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_RelProcVinc, Parameters.Empresa_RelProcVinc, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so merely reading the property adds
					' the filter to the query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraProc_RelProcVinc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraProc_RelProcVinc, Parameters.ObraProc_RelProcVinc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_RelProcVinc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_RelProcVinc, Parameters.NumProc_RelProcVinc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_RelProcVinc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_RelProcVinc, Parameters.NumParc_RelProcVinc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNfe_RelProcVinc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumNfe_RelProcVinc, Parameters.NumNfe_RelProcVinc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraRelAdm_RelProcVinc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraRelAdm_RelProcVinc, Parameters.ObraRelAdm_RelProcVinc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumRelAdm_RelProcVinc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumRelAdm_RelProcVinc, Parameters.NumRelAdm_RelProcVinc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProcVinc_ProcParVinc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProcVinc_ProcParVinc, Parameters.NumProcVinc_ProcParVinc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcProcVinc_ProcParVinc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcProcVinc_ProcParVinc, Parameters.NumParcProcVinc_ProcParVinc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Owning clause, set only by the constructor.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' Created once per WhereClause and reused, so all cached column properties draw from one
		''' TearOff instance.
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
		''' Caches the first WhereParameter taken from TearOff. Later reads return that same object
		''' instead of registering another filter on the column. The other eight properties below
		''' work the same way.
		''' </summary>
		Public ReadOnly Property Empresa_RelProcVinc() As WhereParameter 
			Get
				If _Empresa_RelProcVinc_W Is Nothing Then
					_Empresa_RelProcVinc_W = TearOff.Empresa_RelProcVinc
				End If
				Return _Empresa_RelProcVinc_W
			End Get
		End Property

		Public ReadOnly Property ObraProc_RelProcVinc() As WhereParameter 
			Get
				If _ObraProc_RelProcVinc_W Is Nothing Then
					_ObraProc_RelProcVinc_W = TearOff.ObraProc_RelProcVinc
				End If
				Return _ObraProc_RelProcVinc_W
			End Get
		End Property

		Public ReadOnly Property NumProc_RelProcVinc() As WhereParameter 
			Get
				If _NumProc_RelProcVinc_W Is Nothing Then
					_NumProc_RelProcVinc_W = TearOff.NumProc_RelProcVinc
				End If
				Return _NumProc_RelProcVinc_W
			End Get
		End Property

		Public ReadOnly Property NumParc_RelProcVinc() As WhereParameter 
			Get
				If _NumParc_RelProcVinc_W Is Nothing Then
					_NumParc_RelProcVinc_W = TearOff.NumParc_RelProcVinc
				End If
				Return _NumParc_RelProcVinc_W
			End Get
		End Property

		Public ReadOnly Property NumNfe_RelProcVinc() As WhereParameter 
			Get
				If _NumNfe_RelProcVinc_W Is Nothing Then
					_NumNfe_RelProcVinc_W = TearOff.NumNfe_RelProcVinc
				End If
				Return _NumNfe_RelProcVinc_W
			End Get
		End Property

		Public ReadOnly Property ObraRelAdm_RelProcVinc() As WhereParameter 
			Get
				If _ObraRelAdm_RelProcVinc_W Is Nothing Then
					_ObraRelAdm_RelProcVinc_W = TearOff.ObraRelAdm_RelProcVinc
				End If
				Return _ObraRelAdm_RelProcVinc_W
			End Get
		End Property

		Public ReadOnly Property NumRelAdm_RelProcVinc() As WhereParameter 
			Get
				If _NumRelAdm_RelProcVinc_W Is Nothing Then
					_NumRelAdm_RelProcVinc_W = TearOff.NumRelAdm_RelProcVinc
				End If
				Return _NumRelAdm_RelProcVinc_W
			End Get
		End Property

		Public ReadOnly Property NumProcVinc_ProcParVinc() As WhereParameter 
			Get
				If _NumProcVinc_ProcParVinc_W Is Nothing Then
					_NumProcVinc_ProcParVinc_W = TearOff.NumProcVinc_ProcParVinc
				End If
				Return _NumProcVinc_ProcParVinc_W
			End Get
		End Property

		Public ReadOnly Property NumParcProcVinc_ProcParVinc() As WhereParameter 
			Get
				If _NumParcProcVinc_ProcParVinc_W Is Nothing Then
					_NumParcProcVinc_ProcParVinc_W = TearOff.NumParcProcVinc_ProcParVinc
				End If
				Return _NumParcProcVinc_ProcParVinc_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column. Nothing means no filter has been taken for that column since
		''' construction or the last reset.
		''' </summary>
		Private _Empresa_RelProcVinc_W As WhereParameter = Nothing
		Private _ObraProc_RelProcVinc_W As WhereParameter = Nothing
		Private _NumProc_RelProcVinc_W As WhereParameter = Nothing
		Private _NumParc_RelProcVinc_W As WhereParameter = Nothing
		Private _NumNfe_RelProcVinc_W As WhereParameter = Nothing
		Private _ObraRelAdm_RelProcVinc_W As WhereParameter = Nothing
		Private _NumRelAdm_RelProcVinc_W As WhereParameter = Nothing
		Private _NumProcVinc_ProcParVinc_W As WhereParameter = Nothing
		Private _NumParcProcVinc_ProcParVinc_W As WhereParameter = Nothing

		''' <summary>
		''' Clears both sides of the state: the cached parameters here and the where parameters held
		''' by the entity Query. Resetting only the caches would leave old filters in the query.
		''' Flushing only the query would let the properties hand back parameters that are no longer
		''' registered.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_RelProcVinc_W= Nothing
		_ObraProc_RelProcVinc_W= Nothing
		_NumProc_RelProcVinc_W= Nothing
		_NumParc_RelProcVinc_W= Nothing
		_NumNfe_RelProcVinc_W= Nothing
		_ObraRelAdm_RelProcVinc_W= Nothing
		_NumRelAdm_RelProcVinc_W= Nothing
		_NumProcVinc_ProcParVinc_W= Nothing
		_NumParcProcVinc_ProcParVinc_W= Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity is the outer instance passed in from Where, typed as BusinessEntity; its
		''' Query receives every filter.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	End Class

	''' <summary>
	''' Creates the WhereClause on first use with this entity as owner, so every caller shares one
	''' set of cached filters.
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
	''' Nothing until Where is first read.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Mirrors WhereClause for aggregate parameters. Each column property registers at most one
	''' AggregateParameter with the entity Query until AggregateClauseReset is called.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause

#Region "AggregateParameter TearOff's"
	''' <summary>
	''' Every read builds a new AggregateParameter from the column name and its Parameters entry and
	''' adds it to the Query. Unlike the where tear-off, no QuerySource argument is passed.
	''' </summary>
	<ComVisible(false)> Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	

		Public ReadOnly Property Empresa_RelProcVinc() As AggregateParameter
			Get
				' The variable is named where but holds an aggregate parameter; the same pattern
				' repeats for each column below.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_RelProcVinc, Parameters.Empresa_RelProcVinc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObraProc_RelProcVinc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraProc_RelProcVinc, Parameters.ObraProc_RelProcVinc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProc_RelProcVinc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_RelProcVinc, Parameters.NumProc_RelProcVinc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParc_RelProcVinc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_RelProcVinc, Parameters.NumParc_RelProcVinc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumNfe_RelProcVinc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumNfe_RelProcVinc, Parameters.NumNfe_RelProcVinc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObraRelAdm_RelProcVinc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraRelAdm_RelProcVinc, Parameters.ObraRelAdm_RelProcVinc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumRelAdm_RelProcVinc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumRelAdm_RelProcVinc, Parameters.NumRelAdm_RelProcVinc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProcVinc_ProcParVinc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProcVinc_ProcParVinc, Parameters.NumProcVinc_ProcParVinc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParcProcVinc_ProcParVinc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcProcVinc_ProcParVinc, Parameters.NumParcProcVinc_ProcParVinc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		''' <summary>
		''' Owning clause, set only by the constructor.
		''' </summary>
		Private _clause as AggregateClause
	End Class
#End Region	

	''' <summary>
	''' Lazily built and reused, as on WhereClause.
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
	''' Returns the cached aggregate for the column. It is created and registered through TearOff
	''' only on the first read after construction or reset.
	''' </summary>
	Public ReadOnly Property Empresa_RelProcVinc() As AggregateParameter 
		Get
			If _Empresa_RelProcVinc_W Is Nothing Then
				_Empresa_RelProcVinc_W = TearOff.Empresa_RelProcVinc
			End If
			Return _Empresa_RelProcVinc_W
		End Get
	End Property

	Public ReadOnly Property ObraProc_RelProcVinc() As AggregateParameter 
		Get
			If _ObraProc_RelProcVinc_W Is Nothing Then
				_ObraProc_RelProcVinc_W = TearOff.ObraProc_RelProcVinc
			End If
			Return _ObraProc_RelProcVinc_W
		End Get
	End Property

	Public ReadOnly Property NumProc_RelProcVinc() As AggregateParameter 
		Get
			If _NumProc_RelProcVinc_W Is Nothing Then
				_NumProc_RelProcVinc_W = TearOff.NumProc_RelProcVinc
			End If
			Return _NumProc_RelProcVinc_W
		End Get
	End Property

	Public ReadOnly Property NumParc_RelProcVinc() As AggregateParameter 
		Get
			If _NumParc_RelProcVinc_W Is Nothing Then
				_NumParc_RelProcVinc_W = TearOff.NumParc_RelProcVinc
			End If
			Return _NumParc_RelProcVinc_W
		End Get
	End Property

	Public ReadOnly Property NumNfe_RelProcVinc() As AggregateParameter 
		Get
			If _NumNfe_RelProcVinc_W Is Nothing Then
				_NumNfe_RelProcVinc_W = TearOff.NumNfe_RelProcVinc
			End If
			Return _NumNfe_RelProcVinc_W
		End Get
	End Property

	Public ReadOnly Property ObraRelAdm_RelProcVinc() As AggregateParameter 
		Get
			If _ObraRelAdm_RelProcVinc_W Is Nothing Then
				_ObraRelAdm_RelProcVinc_W = TearOff.ObraRelAdm_RelProcVinc
			End If
			Return _ObraRelAdm_RelProcVinc_W
		End Get
	End Property

	Public ReadOnly Property NumRelAdm_RelProcVinc() As AggregateParameter 
		Get
			If _NumRelAdm_RelProcVinc_W Is Nothing Then
				_NumRelAdm_RelProcVinc_W = TearOff.NumRelAdm_RelProcVinc
			End If
			Return _NumRelAdm_RelProcVinc_W
		End Get
	End Property

	Public ReadOnly Property NumProcVinc_ProcParVinc() As AggregateParameter 
		Get
			If _NumProcVinc_ProcParVinc_W Is Nothing Then
				_NumProcVinc_ProcParVinc_W = TearOff.NumProcVinc_ProcParVinc
			End If
			Return _NumProcVinc_ProcParVinc_W
		End Get
	End Property

	Public ReadOnly Property NumParcProcVinc_ProcParVinc() As AggregateParameter 
		Get
			If _NumParcProcVinc_ProcParVinc_W Is Nothing Then
				_NumParcProcVinc_ProcParVinc_W = TearOff.NumParcProcVinc_ProcParVinc
			End If
			Return _NumParcProcVinc_ProcParVinc_W
		End Get
	End Property

	''' <summary>
	''' Nothing in a slot means the column has no aggregate taken from this clause yet.
	''' </summary>
	Private _Empresa_RelProcVinc_W As AggregateParameter = Nothing
	Private _ObraProc_RelProcVinc_W As AggregateParameter = Nothing
	Private _NumProc_RelProcVinc_W As AggregateParameter = Nothing
	Private _NumParc_RelProcVinc_W As AggregateParameter = Nothing
	Private _NumNfe_RelProcVinc_W As AggregateParameter = Nothing
	Private _ObraRelAdm_RelProcVinc_W As AggregateParameter = Nothing
	Private _NumRelAdm_RelProcVinc_W As AggregateParameter = Nothing
	Private _NumProcVinc_ProcParVinc_W As AggregateParameter = Nothing
	Private _NumParcProcVinc_ProcParVinc_W As AggregateParameter = Nothing

	''' <summary>
	''' Nulls every cached aggregate and then flushes the aggregate parameters of the Query, so the
	''' caches and the query stay in step.
	''' </summary>
	Public Sub AggregateClauseReset()

	_Empresa_RelProcVinc_W = Nothing
	_ObraProc_RelProcVinc_W = Nothing
	_NumProc_RelProcVinc_W = Nothing
	_NumParc_RelProcVinc_W = Nothing
	_NumNfe_RelProcVinc_W = Nothing
	_ObraRelAdm_RelProcVinc_W = Nothing
	_NumRelAdm_RelProcVinc_W = Nothing
	_NumProcVinc_ProcParVinc_W = Nothing
	_NumParcProcVinc_ProcParVinc_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	End Sub

	Private _entity As BusinessEntity
	Private _tearOff As TearOffAggregateParameter
	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub
	End Class

	''' <summary>
	''' Lazily creates the single AggregateClause for this entity.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Nothing until Aggregate is first read.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
#End Region	

#Region "Fields Collection"

	''' <summary>
	''' Holds one Field slot per column. Each column property passes its slot together with the
	''' column name to GetField of the base class.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_RelProcVinc As Field
		Public Property ObraProc_RelProcVinc As Field
		Public Property NumProc_RelProcVinc As Field
		Public Property NumParc_RelProcVinc As Field
		Public Property NumNfe_RelProcVinc As Field
		Public Property ObraRelAdm_RelProcVinc As Field
		Public Property NumRelAdm_RelProcVinc As Field
		Public Property NumProcVinc_ProcParVinc As Field
		Public Property NumParcProcVinc_ProcParVinc As Field
	End Class

	''' <summary>
	''' One instance per entity, shared by all column properties.
	''' </summary>
	Private fields As MyFields = New MyFields

#End Region	

	''' <summary>
	''' QuerySource names the table used in every SELECT, INSERT and DELETE built here, and the
	''' where filters are registered under it.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "RelAdmObraProcVinc"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Selects every row and column of the table with no parameters and returns the Boolean from
	''' LoadFromSql of the base class.
	''' </summary>
	Public Function LoadAll() As Boolean
   		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the row matching all nine key values. The arguments arrive in alphabetical column
	''' order, but the parameters are added to listParameters in the table's column order, which is
	''' the same order CreateParameters uses.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Empresa_RelProcVinc As Int16, NumNfe_RelProcVinc As Int32, NumParcProcVinc_ProcParVinc As Int16, NumParc_RelProcVinc As Int16, NumProcVinc_ProcParVinc As Int32, NumProc_RelProcVinc As Int32, NumRelAdm_RelProcVinc As Int32, ObraProc_RelProcVinc As String, ObraRelAdm_RelProcVinc As String) As Boolean
		Dim listParameters As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey as String = ""
		listParameters.Add(Parameters.Empresa_RelProcVinc, Empresa_RelProcVinc)
		listParameters.Add(Parameters.ObraProc_RelProcVinc, ObraProc_RelProcVinc)
		listParameters.Add(Parameters.NumProc_RelProcVinc, NumProc_RelProcVinc)
		listParameters.Add(Parameters.NumParc_RelProcVinc, NumParc_RelProcVinc)
		listParameters.Add(Parameters.NumNfe_RelProcVinc, NumNfe_RelProcVinc)
		listParameters.Add(Parameters.ObraRelAdm_RelProcVinc, ObraRelAdm_RelProcVinc)
		listParameters.Add(Parameters.NumRelAdm_RelProcVinc, NumRelAdm_RelProcVinc)
		listParameters.Add(Parameters.NumProcVinc_ProcParVinc, NumProcVinc_ProcParVinc)
		listParameters.Add(Parameters.NumParcProcVinc_ProcParVinc, NumParcProcVinc_ProcParVinc)
		' CriaDeclaracaoParametros turns the parameter list into a leading block of text, and the
		' SELECT is appended to it.
		Dim sql as String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
		' wherePrimaryKey is still an empty string at this point, so this line ends with "WHERE ".
		' The key predicate comes from GetWherePrimaryKey on the next line and is appended when
		' the command is run.
		sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
		wherePrimaryKey = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql + wherePrimaryKey, listParameters, CommandTypeEnum.adCmdText)
	End Function


	''' <summary>
	''' Column-name object for COM callers, created on first request by ColumnNamesCOM.
	''' </summary>
	Private apj As RelAdmObraProcVincColumnNames

	''' <summary>
	''' Returns the same RelAdmObraProcVincColumnNames instance on every call after the first.
	''' </summary>
	Public Function ColumnNamesCOM() As RelAdmObraProcVincColumnNames
			If apj Is Nothing Then
				apj = New RelAdmObraProcVincColumnNames()
			End If
		Return apj
	End Function

#Region "Columns Properties"

	''' <summary>
	''' Typed accessors read and write the current row through GetField, keyed by column name.
	''' Empresa, NumParc and NumParcProcVinc are 16-bit; NumProc, NumNfe, NumRelAdm and NumProcVinc
	''' are 32-bit; the two Obra columns are strings.
	''' </summary>
	Public Overridable Property Empresa_RelProcVinc As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_RelProcVinc, ColumnNames.Empresa_RelProcVinc))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_RelProcVinc, ColumnNames.Empresa_RelProcVinc), value)
		End Set
	End Property

	Public Overridable Property ObraProc_RelProcVinc As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.ObraProc_RelProcVinc, ColumnNames.ObraProc_RelProcVinc))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.ObraProc_RelProcVinc, ColumnNames.ObraProc_RelProcVinc), value)
		End Set
	End Property

	Public Overridable Property NumProc_RelProcVinc As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProc_RelProcVinc, ColumnNames.NumProc_RelProcVinc))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumProc_RelProcVinc, ColumnNames.NumProc_RelProcVinc), value)
		End Set
	End Property

	Public Overridable Property NumParc_RelProcVinc As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.NumParc_RelProcVinc, ColumnNames.NumParc_RelProcVinc))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.NumParc_RelProcVinc, ColumnNames.NumParc_RelProcVinc), value)
		End Set
	End Property

	Public Overridable Property NumNfe_RelProcVinc As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumNfe_RelProcVinc, ColumnNames.NumNfe_RelProcVinc))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumNfe_RelProcVinc, ColumnNames.NumNfe_RelProcVinc), value)
		End Set
	End Property

	Public Overridable Property ObraRelAdm_RelProcVinc As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.ObraRelAdm_RelProcVinc, ColumnNames.ObraRelAdm_RelProcVinc))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.ObraRelAdm_RelProcVinc, ColumnNames.ObraRelAdm_RelProcVinc), value)
		End Set
	End Property

	Public Overridable Property NumRelAdm_RelProcVinc As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumRelAdm_RelProcVinc, ColumnNames.NumRelAdm_RelProcVinc))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumRelAdm_RelProcVinc, ColumnNames.NumRelAdm_RelProcVinc), value)
		End Set
	End Property

	Public Overridable Property NumProcVinc_ProcParVinc As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProcVinc_ProcParVinc, ColumnNames.NumProcVinc_ProcParVinc))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumProcVinc_ProcParVinc, ColumnNames.NumProcVinc_ProcParVinc), value)
		End Set
	End Property

	Public Overridable Property NumParcProcVinc_ProcParVinc As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.NumParcProcVinc_ProcParVinc, ColumnNames.NumParcProcVinc_ProcParVinc))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.NumParcProcVinc_ProcParVinc, ColumnNames.NumParcProcVinc_ProcParVinc), value)
		End Set
	End Property


	''' <summary>
	''' String views of the columns. Reading returns String.Empty when the column is null, and
	''' writing String.Empty stores null. Any other text is converted by SetShortAsString and
	''' assigned through the typed property, so "12" stores 12 in Empresa_RelProcVinc.
	''' </summary>
	Public Overridable Property s_Empresa_RelProcVinc As String
		Get
			If IsColumnNull(ColumnNames.Empresa_RelProcVinc) Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_RelProcVinc, ColumnNames.Empresa_RelProcVinc))
		End Get
		Set
			' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
			' also stores null. A string of spaces is not equal and goes to the conversion
			' instead.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_RelProcVinc)
			Else
				Empresa_RelProcVinc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The same rule applies to the string columns, so an empty Obra value cannot be stored as
	''' text; it always becomes a null column.
	''' </summary>
	Public Overridable Property s_ObraProc_RelProcVinc As String
		Get
			If IsColumnNull(ColumnNames.ObraProc_RelProcVinc) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ObraProc_RelProcVinc, ColumnNames.ObraProc_RelProcVinc))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ObraProc_RelProcVinc)
			Else
				ObraProc_RelProcVinc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same null rule for the 32-bit columns, converted with SetIntegerAsString. For example,
	''' writing "" stores null and a later read returns "", while writing "345" stores 345.
	''' </summary>
	Public Overridable Property s_NumProc_RelProcVinc As String
		Get
			If IsColumnNull(ColumnNames.NumProc_RelProcVinc) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumProc_RelProcVinc, ColumnNames.NumProc_RelProcVinc))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumProc_RelProcVinc)
			Else
				NumProc_RelProcVinc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' 16-bit column, so the conversion uses SetShortAsString as for Empresa.
	''' </summary>
	Public Overridable Property s_NumParc_RelProcVinc As String
		Get
			If IsColumnNull(ColumnNames.NumParc_RelProcVinc) Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumParc_RelProcVinc, ColumnNames.NumParc_RelProcVinc))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumParc_RelProcVinc)
			Else
				NumParc_RelProcVinc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumNfe_RelProcVinc As String
		Get
			If IsColumnNull(ColumnNames.NumNfe_RelProcVinc) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumNfe_RelProcVinc, ColumnNames.NumNfe_RelProcVinc))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumNfe_RelProcVinc)
			Else
				NumNfe_RelProcVinc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObraRelAdm_RelProcVinc As String
		Get
			If IsColumnNull(ColumnNames.ObraRelAdm_RelProcVinc) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ObraRelAdm_RelProcVinc, ColumnNames.ObraRelAdm_RelProcVinc))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ObraRelAdm_RelProcVinc)
			Else
				ObraRelAdm_RelProcVinc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumRelAdm_RelProcVinc As String
		Get
			If IsColumnNull(ColumnNames.NumRelAdm_RelProcVinc) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumRelAdm_RelProcVinc, ColumnNames.NumRelAdm_RelProcVinc))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumRelAdm_RelProcVinc)
			Else
				NumRelAdm_RelProcVinc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumProcVinc_ProcParVinc As String
		Get
			If IsColumnNull(ColumnNames.NumProcVinc_ProcParVinc) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumProcVinc_ProcParVinc, ColumnNames.NumProcVinc_ProcParVinc))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumProcVinc_ProcParVinc)
			Else
				NumProcVinc_ProcParVinc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumParcProcVinc_ProcParVinc As String
		Get
			If IsColumnNull(ColumnNames.NumParcProcVinc_ProcParVinc) Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumParcProcVinc_ProcParVinc, ColumnNames.NumParcProcVinc_ProcParVinc))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumParcProcVinc_ProcParVinc)
			Else
				NumParcProcVinc_ProcParVinc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property


#End Region	

	''' <summary>
	''' Builds the INSERT from the nine parameters that CreateParameters appends. Each name loses
	''' its "@" to become a bracketed column and adds one "?" placeholder, so values bind by
	''' position in append order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New Command()
		Dim colunas = New StringBuilder()
		Dim valores = New StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		For Each p As Parameter In cmd.Parameters
			colunas.Append("[")
			colunas.Append(p.Name.Replace("@", ""))
			colunas.Append("],")
			valores.Append("?,")
		Next
		' ToString(0, Length - 1) drops the trailing comma: with two parameters, "[A],[B],"
		' becomes "[A],[B]" and "?,?," becomes "?,?". CreateParameters always appends nine, so
		' neither builder is empty here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, colunas.ToString(0, colunas.Length - 1), valores.ToString(0, valores.Length - 1))
		Return cmd
	End Function

	''' <summary>
	''' Uses the same nine parameters in the same order; the SQL text comes from GetSQLUpdate of the
	''' base class.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd as Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Binds the key parameters in the same order as CreateParameters, prefixes the declaration
	''' block from CriaDeclaracaoParametros and filters with GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim where as StringBuilder = New StringBuilder()
		Dim cmd As Command = New Command
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Empresa_RelProcVinc)
		cmd.Parameters.Append(Parameters.ObraProc_RelProcVinc)
		cmd.Parameters.Append(Parameters.NumProc_RelProcVinc)
		cmd.Parameters.Append(Parameters.NumParc_RelProcVinc)
		cmd.Parameters.Append(Parameters.NumNfe_RelProcVinc)
		cmd.Parameters.Append(Parameters.ObraRelAdm_RelProcVinc)
		cmd.Parameters.Append(Parameters.NumRelAdm_RelProcVinc)
		cmd.Parameters.Append(Parameters.NumProcVinc_ProcParVinc)
		cmd.Parameters.Append(Parameters.NumParcProcVinc_ProcParVinc)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()
		Return cmd			
	End Function

	''' <summary>
	''' Defines the single parameter order shared by the insert and update commands. The insert
	''' column list is derived from it, so a new column needs its parameter appended here.
	''' </summary>
	Private Sub CreateParameters(cmd As Command)
		cmd.Parameters.Append(Parameters.Empresa_RelProcVinc)
		cmd.Parameters.Append(Parameters.ObraProc_RelProcVinc)
		cmd.Parameters.Append(Parameters.NumProc_RelProcVinc)
		cmd.Parameters.Append(Parameters.NumParc_RelProcVinc)
		cmd.Parameters.Append(Parameters.NumNfe_RelProcVinc)
		cmd.Parameters.Append(Parameters.ObraRelAdm_RelProcVinc)
		cmd.Parameters.Append(Parameters.NumRelAdm_RelProcVinc)
		cmd.Parameters.Append(Parameters.NumProcVinc_ProcParVinc)
		cmd.Parameters.Append(Parameters.NumParcProcVinc_ProcParVinc)
	End Sub

	''' <summary>
	''' All nine columns form the key, listed alphabetically, which matches the argument order of
	''' LoadByPrimaryKey and Delete.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
   		Return New String() {ColumnNames.Empresa_RelProcVinc, ColumnNames.NumNfe_RelProcVinc, ColumnNames.NumParcProcVinc_ProcParVinc, ColumnNames.NumParc_RelProcVinc, ColumnNames.NumProcVinc_ProcParVinc, ColumnNames.NumProc_RelProcVinc, ColumnNames.NumRelAdm_RelProcVinc, ColumnNames.ObraProc_RelProcVinc, ColumnNames.ObraRelAdm_RelProcVinc}
	End Function

	''' <summary>
	''' Positions the cursor by walking from the first row with MoveNext, so the cost grows with
	''' Index.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' An Index at or past RowCount moves to the last row. For example, RowCount 3 with
		' Index 5 makes two MoveNext calls from the first row. With no rows, any Index only
		' rewinds.
		If(Index >= MyBase.RowCount)Then
			MyBase.Rewind()
			For i as Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
			Return
		ElseIf(Index <= 0)Then
			MyBase.Rewind()
			Return
		End If

		' Index 2 with five rows gives two MoveNext calls, ending on the third row.
		MyBase.Rewind()
		for i as Integer = 0 To Index - 1
			MyBase.MoveNext()
		Next
	End Sub


#Region "Helper Class for List Joins"

	''' <summary>
	''' Wraps one JoinParameter from the Joins list and exposes per-column join conditions, extra
	''' result columns and custom conditions on it.
	''' </summary>
	<ComVisible(false)> Public Class JoinClause
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		#Region "JoinFilter TearOff's"
		''' <summary>
		''' Unlike the where and aggregate tear-offs, each property first looks up the
		''' JoinConditions dictionary by column name. It creates and adds a condition only when none
		''' exists, so repeated reads return the same condition.
		''' </summary>
		<ComVisible(False)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
		Public ReadOnly Property Empresa_RelProcVinc() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("Empresa_RelProcVinc") = True Then
					where = _clause.JoinConditions("Empresa_RelProcVinc")
				Else
					' New conditions use the parameter of the same column, the Equal operand and
					' this table's name; the remaining constructor arguments are an empty string,
					' False and Nothing.
					where = New JoinCondition("Empresa_RelProcVinc", Parameters.Empresa_RelProcVinc, "", WhereParameter.Operand.Equal, False, Nothing, "RelAdmObraProcVinc")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ObraProc_RelProcVinc() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("ObraProc_RelProcVinc") = True Then
					where = _clause.JoinConditions("ObraProc_RelProcVinc")
				Else
					where = New JoinCondition("ObraProc_RelProcVinc", Parameters.ObraProc_RelProcVinc, "", WhereParameter.Operand.Equal, False, Nothing, "RelAdmObraProcVinc")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProc_RelProcVinc() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("NumProc_RelProcVinc") = True Then
					where = _clause.JoinConditions("NumProc_RelProcVinc")
				Else
					where = New JoinCondition("NumProc_RelProcVinc", Parameters.NumProc_RelProcVinc, "", WhereParameter.Operand.Equal, False, Nothing, "RelAdmObraProcVinc")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParc_RelProcVinc() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("NumParc_RelProcVinc") = True Then
					where = _clause.JoinConditions("NumParc_RelProcVinc")
				Else
					where = New JoinCondition("NumParc_RelProcVinc", Parameters.NumParc_RelProcVinc, "", WhereParameter.Operand.Equal, False, Nothing, "RelAdmObraProcVinc")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NumNfe_RelProcVinc() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("NumNfe_RelProcVinc") = True Then
					where = _clause.JoinConditions("NumNfe_RelProcVinc")
				Else
					where = New JoinCondition("NumNfe_RelProcVinc", Parameters.NumNfe_RelProcVinc, "", WhereParameter.Operand.Equal, False, Nothing, "RelAdmObraProcVinc")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ObraRelAdm_RelProcVinc() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("ObraRelAdm_RelProcVinc") = True Then
					where = _clause.JoinConditions("ObraRelAdm_RelProcVinc")
				Else
					where = New JoinCondition("ObraRelAdm_RelProcVinc", Parameters.ObraRelAdm_RelProcVinc, "", WhereParameter.Operand.Equal, False, Nothing, "RelAdmObraProcVinc")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NumRelAdm_RelProcVinc() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("NumRelAdm_RelProcVinc") = True Then
					where = _clause.JoinConditions("NumRelAdm_RelProcVinc")
				Else
					where = New JoinCondition("NumRelAdm_RelProcVinc", Parameters.NumRelAdm_RelProcVinc, "", WhereParameter.Operand.Equal, False, Nothing, "RelAdmObraProcVinc")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProcVinc_ProcParVinc() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("NumProcVinc_ProcParVinc") = True Then
					where = _clause.JoinConditions("NumProcVinc_ProcParVinc")
				Else
					where = New JoinCondition("NumProcVinc_ProcParVinc", Parameters.NumProcVinc_ProcParVinc, "", WhereParameter.Operand.Equal, False, Nothing, "RelAdmObraProcVinc")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParcProcVinc_ProcParVinc() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("NumParcProcVinc_ProcParVinc") = True Then
					where = _clause.JoinConditions("NumParcProcVinc_ProcParVinc")
				Else
					where = New JoinCondition("NumParcProcVinc_ProcParVinc", Parameters.NumParcProcVinc_ProcParVinc, "", WhereParameter.Operand.Equal, False, Nothing, "RelAdmObraProcVinc")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

			''' <summary>
			''' The shared JoinParameter that both the lookups and the additions act on.
			''' </summary>
			Private _clause as JoinParameter
		End Class
	#End Region	

	''' <summary>
	''' Caches the condition from TearOff. Since TearOff already reuses dictionary entries, the
	''' cache only saves the lookup on later reads.
	''' </summary>
	Public ReadOnly Property Empresa_RelProcVinc() As JoinCondition 
		Get
			If _Empresa_RelProcVinc_J Is Nothing Then
				_Empresa_RelProcVinc_J = TearOff.Empresa_RelProcVinc
			End If
			Return _Empresa_RelProcVinc_J
		End Get
	End Property

	Public ReadOnly Property ObraProc_RelProcVinc() As JoinCondition 
		Get
			If _ObraProc_RelProcVinc_J Is Nothing Then
				_ObraProc_RelProcVinc_J = TearOff.ObraProc_RelProcVinc
			End If
			Return _ObraProc_RelProcVinc_J
		End Get
	End Property

	Public ReadOnly Property NumProc_RelProcVinc() As JoinCondition 
		Get
			If _NumProc_RelProcVinc_J Is Nothing Then
				_NumProc_RelProcVinc_J = TearOff.NumProc_RelProcVinc
			End If
			Return _NumProc_RelProcVinc_J
		End Get
	End Property

	Public ReadOnly Property NumParc_RelProcVinc() As JoinCondition 
		Get
			If _NumParc_RelProcVinc_J Is Nothing Then
				_NumParc_RelProcVinc_J = TearOff.NumParc_RelProcVinc
			End If
			Return _NumParc_RelProcVinc_J
		End Get
	End Property

	Public ReadOnly Property NumNfe_RelProcVinc() As JoinCondition 
		Get
			If _NumNfe_RelProcVinc_J Is Nothing Then
				_NumNfe_RelProcVinc_J = TearOff.NumNfe_RelProcVinc
			End If
			Return _NumNfe_RelProcVinc_J
		End Get
	End Property

	Public ReadOnly Property ObraRelAdm_RelProcVinc() As JoinCondition 
		Get
			If _ObraRelAdm_RelProcVinc_J Is Nothing Then
				_ObraRelAdm_RelProcVinc_J = TearOff.ObraRelAdm_RelProcVinc
			End If
			Return _ObraRelAdm_RelProcVinc_J
		End Get
	End Property

	Public ReadOnly Property NumRelAdm_RelProcVinc() As JoinCondition 
		Get
			If _NumRelAdm_RelProcVinc_J Is Nothing Then
				_NumRelAdm_RelProcVinc_J = TearOff.NumRelAdm_RelProcVinc
			End If
			Return _NumRelAdm_RelProcVinc_J
		End Get
	End Property

	Public ReadOnly Property NumProcVinc_ProcParVinc() As JoinCondition 
		Get
			If _NumProcVinc_ProcParVinc_J Is Nothing Then
				_NumProcVinc_ProcParVinc_J = TearOff.NumProcVinc_ProcParVinc
			End If
			Return _NumProcVinc_ProcParVinc_J
		End Get
	End Property

	Public ReadOnly Property NumParcProcVinc_ProcParVinc() As JoinCondition 
		Get
			If _NumParcProcVinc_ProcParVinc_J Is Nothing Then
				_NumParcProcVinc_ProcParVinc_J = TearOff.NumParcProcVinc_ProcParVinc
			End If
			Return _NumParcProcVinc_ProcParVinc_J
		End Get
	End Property

	''' <summary>
	''' Clears the dictionary and the cached fields together; clearing only the dictionary would let
	''' the properties return conditions that are no longer in it. Being Protected, it is reachable
	''' only from this class and derived classes.
	''' </summary>
	Protected Sub ClearJoinConditions()
		_joinparameter.JoinConditions.Clear()
		_Empresa_RelProcVinc_J = Nothing
		_ObraProc_RelProcVinc_J = Nothing
		_NumProc_RelProcVinc_J = Nothing
		_NumParc_RelProcVinc_J = Nothing
		_NumNfe_RelProcVinc_J = Nothing
		_ObraRelAdm_RelProcVinc_J = Nothing
		_NumRelAdm_RelProcVinc_J = Nothing
		_NumProcVinc_ProcParVinc_J = Nothing
		_NumParcProcVinc_ProcParVinc_J = Nothing
	End Sub

	
	''' <summary>
	''' Adds a column from the joined table to the result; ColumnName is passed through unchanged.
	''' </summary>
	Public Sub AddResultColumn(ByVal ColumnName As String)
		_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub

	Public Sub ClearResultColumn()
		_joinparameter.ClearResultColumnFromJoinedTable()
	End Sub
	''' <summary>
	''' One cache slot per column; all are nulled by ClearJoinConditions.
	''' </summary>
	Private _Empresa_RelProcVinc_J As JoinCondition = Nothing
	Private _ObraProc_RelProcVinc_J As JoinCondition = Nothing
	Private _NumProc_RelProcVinc_J As JoinCondition = Nothing
	Private _NumParc_RelProcVinc_J As JoinCondition = Nothing
	Private _NumNfe_RelProcVinc_J As JoinCondition = Nothing
	Private _ObraRelAdm_RelProcVinc_J As JoinCondition = Nothing
	Private _NumRelAdm_RelProcVinc_J As JoinCondition = Nothing
	Private _NumProcVinc_ProcParVinc_J As JoinCondition = Nothing
	Private _NumParcProcVinc_ProcParVinc_J As JoinCondition = Nothing

	Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
		Dim str As String
		If FromJoinClause Is Nothing
			str = ColumnParameter.Name.Replace("@", "")
		Else
			str = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
		End If
		Dim _Join As JoinCondition
		If _joinparameter.JoinConditions.ContainsKey(str) Then
			_Join = CType(_joinparameter.JoinConditions(str), JoinCondition)
		Else
			' Custom conditions carry Nothing as the table name, unlike those made by the
			' tear-off.
			_Join = New JoinCondition(str, ColumnParameter, "", Operand, False, Nothing, Nothing)
			_joinparameter.AddJoinCondition(_Join)
		End If
		Return _Join
	End Function

	''' <summary>
	''' Set only by the constructor; every member of JoinClause works on this shared JoinParameter.
	''' </summary>
	Private _joinparameter As JoinParameter
	Private _tearOff As JoinClause.TearOffJoinParameter
	''' <summary>
	''' Builds the tear-off over the same JoinParameter once and then reuses it.
	''' </summary>
	Public ReadOnly Property TearOff() As JoinClause.TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = New JoinClause.TearOffJoinParameter(_joinparameter)
			End If
			Return _tearOff
		End Get
	End Property
End Class

	''' <summary>
	''' Typed view over the base join list that returns JoinClause wrappers by alias.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an unknown alias. For a known alias each read builds a new
		''' JoinClause, so its cached conditions start empty, though TearOff still finds conditions
		''' already stored in the shared JoinParameter.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				Dim joinClause As JoinClause
				If MyBase.Contains(JoinedAlias) Then
					joinClause = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					joinClause = Nothing
				End If
				Return joinClause
			End Get
		End Property
	End Class

''' <summary>
''' Created once and handed to Query.SetJoins at that moment, so the query and this property keep
''' referring to the same list.
''' </summary>
Public ReadOnly Property Joins() As JoinsProxy
	Get
		If _joins Is Nothing Then
			_joins = New JoinsProxy()
			Query.SetJoins(_joins)
		End If
		Return _joins
	End Get
End Property
''' <summary>
''' Nothing until Joins is first read.
''' </summary>
Private _joins As JoinsProxy = Nothing
#End Region

	''' <summary>
	''' Runs the checks that precede Insert, Alter and AddNew with an Info. The Catch rethrows with
	''' a bare Throw, which keeps the original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objRelAdmObraProcVincInfo As RelAdmObraProcVincInfo)
		Try
			ValidaDadosNotNull(objRelAdmObraProcVincInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(Empresa_RelProcVinc As Int16, NumNfe_RelProcVinc As Int32, NumParcProcVinc_ProcParVinc As Int16, NumParc_RelProcVinc As Int16, NumProcVinc_ProcParVinc As Int32, NumProc_RelProcVinc As Int32, NumRelAdm_RelProcVinc As Int32, ObraProc_RelProcVinc As String, ObraRelAdm_RelProcVinc As String)
	End Sub

	''' <summary>
	''' Only the two String key columns are checked, because the other seven are value types and
	''' cannot be Nothing. Names of missing columns are joined with trailing commas: both missing
	''' gives "ObraProc_RelProcVinc,ObraRelAdm_RelProcVinc,". An empty string is not Nothing and
	''' passes this check.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objRelAdmObraProcVincInfo As RelAdmObraProcVincInfo)
		Dim sErrors As String = ""
		Try
			
				If(objRelAdmObraProcVincInfo.ObraProc_RelProcVinc Is Nothing)Then
					sErrors += "ObraProc_RelProcVinc,"
				End If

				If(objRelAdmObraProcVincInfo.ObraRelAdm_RelProcVinc Is Nothing)Then
					sErrors += "ObraRelAdm_RelProcVinc,"
				End If

			' Throws once with all failing names rather than on the first, so the caller sees
			' every missing column together.
			If sErrors <> "" Then
				Throw New ExceptionValoresInvalidos("", sErrors)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Acts as add-or-update on the loaded rows. When rows exist, FindByPrimaryKey looks for the
	''' key; if the view ends at EOF a new row is added, otherwise the found row becomes current and
	''' is overwritten. With no rows a new row is always added. The nine columns are then copied
	''' onto the current row.
	''' </summary>
	Public Overloads Sub AddNew(objRelAdmObraProcVincInfo As RelAdmObraProcVincInfo)
		Try
			ValidaDados(objRelAdmObraProcVincInfo)
			If (Me.RowCount <> 0)
   				MyBase.FindByPrimaryKey(objRelAdmObraProcVincInfo)
   				If(Me.DefaultView.EOF)Then
   					MyBase.AddNew()
   				End If
   			Else
   				MyBase.AddNew()
   			End If
			' These assignments go to whichever row is current after the branch above, so the find
			' or add must come first.
			Me.Empresa_RelProcVinc=objRelAdmObraProcVincInfo.Empresa_RelProcVinc
			Me.ObraProc_RelProcVinc=objRelAdmObraProcVincInfo.ObraProc_RelProcVinc
			Me.NumProc_RelProcVinc=objRelAdmObraProcVincInfo.NumProc_RelProcVinc
			Me.NumParc_RelProcVinc=objRelAdmObraProcVincInfo.NumParc_RelProcVinc
			Me.NumNfe_RelProcVinc=objRelAdmObraProcVincInfo.NumNfe_RelProcVinc
			Me.ObraRelAdm_RelProcVinc=objRelAdmObraProcVincInfo.ObraRelAdm_RelProcVinc
			Me.NumRelAdm_RelProcVinc=objRelAdmObraProcVincInfo.NumRelAdm_RelProcVinc
			Me.NumProcVinc_ProcParVinc=objRelAdmObraProcVincInfo.NumProcVinc_ProcParVinc
			Me.NumParcProcVinc_ProcParVinc=objRelAdmObraProcVincInfo.NumParcProcVinc_ProcParVinc
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs before the base Insert, so a null Obra key throws ExceptionValoresInvalidos
	''' before anything reaches the base class.
	''' </summary>
	Public Sub Insert(ByVal objRelAdmObraProcVincInfo As RelAdmObraProcVincInfo)
		Try
			ValidaDados(objRelAdmObraProcVincInfo)
			MyBase.Insert(objRelAdmObraProcVincInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same validation gate as Insert, followed by the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objRelAdmObraProcVincInfo As RelAdmObraProcVincInfo)
		Try
			ValidaDados(objRelAdmObraProcVincInfo)
			MyBase.Alter(objRelAdmObraProcVincInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Packs the nine key values into an Info and defers to the Info overload, so both overloads
	''' share one delete path.
	''' </summary>
	Public Sub Delete(Empresa_RelProcVinc As Int16, NumNfe_RelProcVinc As Int32, NumParcProcVinc_ProcParVinc As Int16, NumParc_RelProcVinc As Int16, NumProcVinc_ProcParVinc As Int32, NumProc_RelProcVinc As Int32, NumRelAdm_RelProcVinc As Int32, ObraProc_RelProcVinc As String, ObraRelAdm_RelProcVinc As String)
		Try
			ValidaDELETE(Empresa_RelProcVinc, NumNfe_RelProcVinc, NumParcProcVinc_ProcParVinc, NumParc_RelProcVinc, NumProcVinc_ProcParVinc, NumProc_RelProcVinc, NumRelAdm_RelProcVinc, ObraProc_RelProcVinc, ObraRelAdm_RelProcVinc)
			Dim objRelAdmObraProcVincInfo As New RelAdmObraProcVincInfo()
			objRelAdmObraProcVincInfo.Empresa_RelProcVinc = Empresa_RelProcVinc
			objRelAdmObraProcVincInfo.ObraProc_RelProcVinc = ObraProc_RelProcVinc
			objRelAdmObraProcVincInfo.NumProc_RelProcVinc = NumProc_RelProcVinc
			objRelAdmObraProcVincInfo.NumParc_RelProcVinc = NumParc_RelProcVinc
			objRelAdmObraProcVincInfo.NumNfe_RelProcVinc = NumNfe_RelProcVinc
			objRelAdmObraProcVincInfo.ObraRelAdm_RelProcVinc = ObraRelAdm_RelProcVinc
			objRelAdmObraProcVincInfo.NumRelAdm_RelProcVinc = NumRelAdm_RelProcVinc
			objRelAdmObraProcVincInfo.NumProcVinc_ProcParVinc = NumProcVinc_ProcParVinc
			objRelAdmObraProcVincInfo.NumParcProcVinc_ProcParVinc = NumParcProcVinc_ProcParVinc
			Delete(objRelAdmObraProcVincInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class first. Then, if rows are loaded, it removes the same key from
	''' the local rows as well. Position and filter are saved before FindByPrimaryKey moves the
	''' cursor and are restored afterwards.
	''' </summary>
	Public Sub Delete(ByVal objRelAdmObraProcVincInfo As RelAdmObraProcVincInfo)
		Dim objRelAdmObraProcVinc as New RelAdmObraProcVinc()
		Try
			ValidaDELETE(objRelAdmObraProcVincInfo.Empresa_RelProcVinc, objRelAdmObraProcVincInfo.NumNfe_RelProcVinc, objRelAdmObraProcVincInfo.NumParcProcVinc_ProcParVinc, objRelAdmObraProcVincInfo.NumParc_RelProcVinc, objRelAdmObraProcVincInfo.NumProcVinc_ProcParVinc, objRelAdmObraProcVincInfo.NumProc_RelProcVinc, objRelAdmObraProcVincInfo.NumRelAdm_RelProcVinc, objRelAdmObraProcVincInfo.ObraProc_RelProcVinc, objRelAdmObraProcVincInfo.ObraRelAdm_RelProcVinc)
			MyBase.Delete(objRelAdmObraProcVincInfo)
   			If (Me.RowCount <> 0) Then
			Me.ArmazenarPosicaoEFiltro()
   				' A separate Info carrying only the key values is built for the search.
   				Dim objRelAdmObraProcVincFind As RelAdmObraProcVincInfo = New RelAdmObraProcVincInfo()
				objRelAdmObraProcVincFind.Empresa_RelProcVinc = objRelAdmObraProcVincInfo.Empresa_RelProcVinc
				objRelAdmObraProcVincFind.ObraProc_RelProcVinc = objRelAdmObraProcVincInfo.ObraProc_RelProcVinc
				objRelAdmObraProcVincFind.NumProc_RelProcVinc = objRelAdmObraProcVincInfo.NumProc_RelProcVinc
				objRelAdmObraProcVincFind.NumParc_RelProcVinc = objRelAdmObraProcVincInfo.NumParc_RelProcVinc
				objRelAdmObraProcVincFind.NumNfe_RelProcVinc = objRelAdmObraProcVincInfo.NumNfe_RelProcVinc
				objRelAdmObraProcVincFind.ObraRelAdm_RelProcVinc = objRelAdmObraProcVincInfo.ObraRelAdm_RelProcVinc
				objRelAdmObraProcVincFind.NumRelAdm_RelProcVinc = objRelAdmObraProcVincInfo.NumRelAdm_RelProcVinc
				objRelAdmObraProcVincFind.NumProcVinc_ProcParVinc = objRelAdmObraProcVincInfo.NumProcVinc_ProcParVinc
				objRelAdmObraProcVincFind.NumParcProcVinc_ProcParVinc = objRelAdmObraProcVincInfo.NumParcProcVinc_ProcParVinc
   				MyBase.FindByPrimaryKey(objRelAdmObraProcVincFind)
				' Acts only when the key is present locally. Both the delete and AcceptChanges use
				' adAffectCurrent, so they touch the found row alone and leave other rows' changes
				' as they are.
				If(Not Me.DefaultView.EOF)Then
   					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
   					Me.AcceptChanges(AffectEnum.adAffectCurrent)
   				End If
				' Runs whether or not the row was found, so the caller's position and filter come
				' back in both cases.
				Me.RestaurarPosicaoFiltro()
   			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row's nine columns into a new Info through the typed properties.
	''' </summary>
	Public Function GetInfoData() As RelAdmObraProcVincInfo
		Dim objRelAdmObraProcVincInfo As RelAdmObraProcVincInfo = New RelAdmObraProcVincInfo()
   		' Fields are copied only when there is a current row, that is, when the view is at
   		' neither BOF nor EOF. Otherwise the returned Info keeps its default values.
   		If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then
			objRelAdmObraProcVincInfo.Empresa_RelProcVinc = Me.Empresa_RelProcVinc
			objRelAdmObraProcVincInfo.ObraProc_RelProcVinc = Me.ObraProc_RelProcVinc
			objRelAdmObraProcVincInfo.NumProc_RelProcVinc = Me.NumProc_RelProcVinc
			objRelAdmObraProcVincInfo.NumParc_RelProcVinc = Me.NumParc_RelProcVinc
			objRelAdmObraProcVincInfo.NumNfe_RelProcVinc = Me.NumNfe_RelProcVinc
			objRelAdmObraProcVincInfo.ObraRelAdm_RelProcVinc = Me.ObraRelAdm_RelProcVinc
			objRelAdmObraProcVincInfo.NumRelAdm_RelProcVinc = Me.NumRelAdm_RelProcVinc
			objRelAdmObraProcVincInfo.NumProcVinc_ProcParVinc = Me.NumProcVinc_ProcParVinc
			objRelAdmObraProcVincInfo.NumParcProcVinc_ProcParVinc = Me.NumParcProcVinc_ProcParVinc
		End If
   		Return objRelAdmObraProcVincInfo
	End Function

#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter with "@" plus the column name, the SQL type and a
	''' size. The name pattern matters: GetInsertCommand and AddJoinCondition strip "@" to recover
	''' the column name.
	''' </summary>
	<ComVisible(False)> Public Class Parameters


		Public Shared ReadOnly Property Empresa_RelProcVinc() As Parameter
			Get
				' Int16 columns map to SmallInt and Int32 columns to Int, with size 0 for these
				' fixed-width types.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_RelProcVinc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ObraProc_RelProcVinc() As Parameter
			Get
				' The two string key columns are VarChar with length 5.
				Return UAUADODBUtil.CriaADODBAParameter("@ObraProc_RelProcVinc", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumProc_RelProcVinc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc_RelProcVinc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumParc_RelProcVinc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParc_RelProcVinc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumNfe_RelProcVinc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumNfe_RelProcVinc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ObraRelAdm_RelProcVinc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraRelAdm_RelProcVinc", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumRelAdm_RelProcVinc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumRelAdm_RelProcVinc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumProcVinc_ProcParVinc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProcVinc_ProcParVinc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumParcProcVinc_ProcParVinc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParcProcVinc_ProcParVinc", SqlDbType.SmallInt, 0)
			End Get
		End Property

	End Class
#End Region	

#Region "ColumnNames"
	''' <summary>
	''' Constants equal to the database column names. They serve as Field keys, primary key fields,
	''' and the names in filters and aggregates.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames
		Public Const Empresa_RelProcVinc As String = "Empresa_RelProcVinc" 
		Public Const ObraProc_RelProcVinc As String = "ObraProc_RelProcVinc" 
		Public Const NumProc_RelProcVinc As String = "NumProc_RelProcVinc" 
		Public Const NumParc_RelProcVinc As String = "NumParc_RelProcVinc" 
		Public Const NumNfe_RelProcVinc As String = "NumNfe_RelProcVinc" 
		Public Const ObraRelAdm_RelProcVinc As String = "ObraRelAdm_RelProcVinc" 
		Public Const NumRelAdm_RelProcVinc As String = "NumRelAdm_RelProcVinc" 
		Public Const NumProcVinc_ProcParVinc As String = "NumProcVinc_ProcParVinc" 
		Public Const NumParcProcVinc_ProcParVinc As String = "NumParcProcVinc_ProcParVinc" 
	End Class

#End Region	

#Region "COM ColumnNames"

''' <summary>
''' COM-visible mirror of ColumnNames, whose class is hidden from COM by ComVisible(False); each
''' property returns the matching constant. Instances are handed out by ColumnNamesCOM.
''' </summary>
<ComClass()> _
Public Class RelAdmObraProcVincColumnNames

       Public ReadOnly Property Empresa_RelProcVinc() As String
           Get
               Return ColumnNames.Empresa_RelProcVinc
           End Get
       End Property

       Public ReadOnly Property ObraProc_RelProcVinc() As String
           Get
               Return ColumnNames.ObraProc_RelProcVinc
           End Get
       End Property

       Public ReadOnly Property NumProc_RelProcVinc() As String
           Get
               Return ColumnNames.NumProc_RelProcVinc
           End Get
       End Property

       Public ReadOnly Property NumParc_RelProcVinc() As String
           Get
               Return ColumnNames.NumParc_RelProcVinc
           End Get
       End Property

       Public ReadOnly Property NumNfe_RelProcVinc() As String
           Get
               Return ColumnNames.NumNfe_RelProcVinc
           End Get
       End Property

       Public ReadOnly Property ObraRelAdm_RelProcVinc() As String
           Get
               Return ColumnNames.ObraRelAdm_RelProcVinc
           End Get
       End Property

       Public ReadOnly Property NumRelAdm_RelProcVinc() As String
           Get
               Return ColumnNames.NumRelAdm_RelProcVinc
           End Get
       End Property

       Public ReadOnly Property NumProcVinc_ProcParVinc() As String
           Get
               Return ColumnNames.NumProcVinc_ProcParVinc
           End Get
       End Property

       Public ReadOnly Property NumParcProcVinc_ProcParVinc() As String
           Get
               Return ColumnNames.NumParcProcVinc_ProcParVinc
           End Get
       End Property

End Class

#End Region	

End Class
