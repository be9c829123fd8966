' Maps the LogReconhecimentoJurosObra table onto a SqlClientEntity subclass. Typed and string-form
' properties read and write the current row's five columns. LoadAll, LoadByPrimaryKey and the
' Info-based AddNew, Insert, Alter and Delete move data between the database and the loaded
' recordset. Where, Aggregate and Joins hand out lazily created builder objects that register
' WhereParameter, AggregateParameter and JoinCondition entries on the inherited Query before a
' load runs. Insert, update and delete commands are built from the Parameters factory, whose
' "@"-prefixed names are stripped to recover column names, and Num_lrjo serves as both primary key
' and identity.
Imports System
Imports System.Data
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Public MustInherit Class _LogReconhecimentoJurosObra
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Holds one UAUADODB.Field slot per column; each typed property passes its slot together with
	''' the column name to GetField.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New()
		' QuerySource feeds every SQL text built below (the SELECTs, INSERT and DELETE) and the
		' where-parameter registration, so a derived class that changes it redirects all of them.
		Me.QuerySource = "LogReconhecimentoJurosObra"
	End Sub

#Region "Where Clause"
	''' <summary>
	''' Builds equality filters on the owning entity's Query. Its own column properties register at
	''' most one WhereParameter per column until WhereClauseReset, while TearOff registers a fresh
	''' one on every read, which allows two conditions on the same column.
	''' </summary>
	<ComVisible(False)> Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

#Region "TearOff's class"

		''' <summary>
		''' Every property read here has a side effect: it adds another parameter to the query, so
		''' reading Num_lrjo twice yields two conditions on that column.
		''' </summary>
		<ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

		
			Public ReadOnly Property Num_lrjo() As WhereParameter
				Get
					' The parameter is registered under QuerySource with the Equal operand, and
					' the same object is handed back to the caller.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_lrjo, Parameters.Num_lrjo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodMotivo_lrjo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodMotivo_lrjo, Parameters.CodMotivo_lrjo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumRjo_lrjo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumRjo_lrjo, Parameters.NumRjo_lrjo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_lrjo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_lrjo, Parameters.UsrCad_lrjo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_lrjo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_lrjo, Parameters.DataCad_lrjo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class

		''' <summary>
		''' Created once per WhereClause and then reused.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Dim _tearOff As TearOffWhereParameter
#End Region	

		Public ReadOnly Property Num_lrjo() As WhereParameter 
			Get
				' The cache makes repeated reads return the parameter registered on first access
				' instead of adding another.
				If _Num_lrjo_W Is Nothing Then
					_Num_lrjo_W = TearOff.Num_lrjo
				End If
				Return _Num_lrjo_W
			End Get
		End Property

		Public ReadOnly Property CodMotivo_lrjo() As WhereParameter 
			Get
				If _CodMotivo_lrjo_W Is Nothing Then
					_CodMotivo_lrjo_W = TearOff.CodMotivo_lrjo
				End If
				Return _CodMotivo_lrjo_W
			End Get
		End Property

		Public ReadOnly Property NumRjo_lrjo() As WhereParameter 
			Get
				If _NumRjo_lrjo_W Is Nothing Then
					_NumRjo_lrjo_W = TearOff.NumRjo_lrjo
				End If
				Return _NumRjo_lrjo_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_lrjo() As WhereParameter 
			Get
				If _UsrCad_lrjo_W Is Nothing Then
					_UsrCad_lrjo_W = TearOff.UsrCad_lrjo
				End If
				Return _UsrCad_lrjo_W
			End Get
		End Property

		Public ReadOnly Property DataCad_lrjo() As WhereParameter 
			Get
				If _DataCad_lrjo_W Is Nothing Then
					_DataCad_lrjo_W = TearOff.DataCad_lrjo
				End If
				Return _DataCad_lrjo_W
			End Get
		End Property

		Private _Num_lrjo_W As WhereParameter = Nothing
		Private _CodMotivo_lrjo_W As WhereParameter = Nothing
		Private _NumRjo_lrjo_W As WhereParameter = Nothing
		Private _UsrCad_lrjo_W As WhereParameter = Nothing
		Private _DataCad_lrjo_W As WhereParameter = Nothing


		''' <summary>
		''' Clearing only the caches would leave the old parameters in the query. Flushing only the
		''' query would leave the cached properties pointing at parameters that are no longer
		''' registered. Both are done so the next read registers afresh.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_lrjo_W = Nothing
		_CodMotivo_lrjo_W = Nothing
		_NumRjo_lrjo_W = Nothing
		_UsrCad_lrjo_W = Nothing
		_DataCad_lrjo_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
	End Class


	''' <summary>
	''' Follows the same pattern as WhereClause but registers AggregateParameter entries, and no
	''' table name is passed when adding them.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

#Region "TearOff's class"

           ''' <summary>
           ''' As with the where tear-off, each property read adds another aggregate entry for its
           ''' column.
           ''' </summary>
           <ComVisible(False)> Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

	
			Public ReadOnly Property Num_lrjo() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_lrjo, Parameters.Num_lrjo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodMotivo_lrjo() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodMotivo_lrjo, Parameters.CodMotivo_lrjo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumRjo_lrjo() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumRjo_lrjo, Parameters.NumRjo_lrjo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_lrjo() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_lrjo, Parameters.UsrCad_lrjo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_lrjo() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_lrjo, Parameters.DataCad_lrjo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Dim _tearOff As TearOffAggregateParameter
#End Region	

		Public ReadOnly Property Num_lrjo() As AggregateParameter 
			Get
				' Cached so that reading the property again does not add a second aggregate for
				' Num_lrjo.
				If _Num_lrjo_W Is Nothing Then
					_Num_lrjo_W = TearOff.Num_lrjo
				End If
				Return _Num_lrjo_W
			End Get
		End Property

		Public ReadOnly Property CodMotivo_lrjo() As AggregateParameter 
			Get
				If _CodMotivo_lrjo_W Is Nothing Then
					_CodMotivo_lrjo_W = TearOff.CodMotivo_lrjo
				End If
				Return _CodMotivo_lrjo_W
			End Get
		End Property

		Public ReadOnly Property NumRjo_lrjo() As AggregateParameter 
			Get
				If _NumRjo_lrjo_W Is Nothing Then
					_NumRjo_lrjo_W = TearOff.NumRjo_lrjo
				End If
				Return _NumRjo_lrjo_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_lrjo() As AggregateParameter 
			Get
				If _UsrCad_lrjo_W Is Nothing Then
					_UsrCad_lrjo_W = TearOff.UsrCad_lrjo
				End If
				Return _UsrCad_lrjo_W
			End Get
		End Property

		Public ReadOnly Property DataCad_lrjo() As AggregateParameter 
			Get
				If _DataCad_lrjo_W Is Nothing Then
					_DataCad_lrjo_W = TearOff.DataCad_lrjo
				End If
				Return _DataCad_lrjo_W
			End Get
		End Property

		Private _Num_lrjo_W As AggregateParameter = Nothing
		Private _CodMotivo_lrjo_W As AggregateParameter = Nothing
		Private _NumRjo_lrjo_W As AggregateParameter = Nothing
		Private _UsrCad_lrjo_W As AggregateParameter = Nothing
		Private _DataCad_lrjo_W As AggregateParameter = Nothing


		Public Sub AggregateClauseReset()

	_Num_lrjo_W = Nothing
	_CodMotivo_lrjo_W = Nothing
	_NumRjo_lrjo_W = Nothing
	_UsrCad_lrjo_W = Nothing
	_DataCad_lrjo_W = Nothing
			' Flushing the query's aggregates together with clearing the caches keeps the two in
			' step.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
	End Class
		
	''' <summary>
	''' Built lazily and then shared, so all filters set through Where accumulate on the same Query
	''' until WhereClauseReset.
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
	''' Built lazily and shared in the same way as Where.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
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

#Region "Fields Collection Class"
	Private Class MyFields
		Public Property Num_lrjo As UAUADODB.Field
			Get
				Return Me._Num_lrjo
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._Num_lrjo = value
			End Set
		End Property
		Public Property CodMotivo_lrjo As UAUADODB.Field
			Get
				Return Me._CodMotivo_lrjo
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._CodMotivo_lrjo = value
			End Set
		End Property
		Public Property NumRjo_lrjo As UAUADODB.Field
			Get
				Return Me._NumRjo_lrjo
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._NumRjo_lrjo = value
			End Set
		End Property
		Public Property UsrCad_lrjo As UAUADODB.Field
			Get
				Return Me._UsrCad_lrjo
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._UsrCad_lrjo = value
			End Set
		End Property
		Public Property DataCad_lrjo As UAUADODB.Field
			Get
				Return Me._DataCad_lrjo
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._DataCad_lrjo = value
			End Set
		End Property			

		Private _Num_lrjo As UAUADODB.Field
		Private _CodMotivo_lrjo As UAUADODB.Field
		Private _NumRjo_lrjo As UAUADODB.Field
		Private _UsrCad_lrjo As UAUADODB.Field
		Private _DataCad_lrjo As UAUADODB.Field
	End Class	
#End Region	

#Region "Join Clause"

	''' <summary>
	''' Wraps one JoinParameter from the Joins list and adds conditions on this table's columns to
	''' it. Conditions live in that parameter's JoinConditions dictionary, which is checked before
	''' anything is created.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause

#Region "TearOff's"
		''' <summary>
		''' Holds the JoinParameter itself rather than the JoinClause, so its lookups and additions
		''' go straight to the shared JoinConditions.
		''' </summary>
		<ComVisible(False)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
	Public ReadOnly Property Num_lrjo() As JoinCondition
		Get
			Dim where As JoinCondition
			' If JoinConditions already holds an entry under the column name, that entry is
			' returned. Otherwise an equality condition tied to the LogReconhecimentoJurosObra
			' table is created and added, so repeated reads do not pile up duplicates.
			If _clause.JoinConditions.ContainsKey(ColumnNames.Num_lrjo) Then
				where = _clause.JoinConditions(ColumnNames.Num_lrjo)
			Else
				where = New JoinCondition(ColumnNames.Num_lrjo, Parameters.Num_lrjo, "", WhereParameter.Operand.Equal, False, Nothing, "LogReconhecimentoJurosObra")
				_clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property CodMotivo_lrjo() As JoinCondition
		Get
			Dim where As JoinCondition
			If _clause.JoinConditions.ContainsKey(ColumnNames.CodMotivo_lrjo) Then
				where = _clause.JoinConditions(ColumnNames.CodMotivo_lrjo)
			Else
				where = New JoinCondition(ColumnNames.CodMotivo_lrjo, Parameters.CodMotivo_lrjo, "", WhereParameter.Operand.Equal, False, Nothing, "LogReconhecimentoJurosObra")
				_clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property NumRjo_lrjo() As JoinCondition
		Get
			Dim where As JoinCondition
			If _clause.JoinConditions.ContainsKey(ColumnNames.NumRjo_lrjo) Then
				where = _clause.JoinConditions(ColumnNames.NumRjo_lrjo)
			Else
				where = New JoinCondition(ColumnNames.NumRjo_lrjo, Parameters.NumRjo_lrjo, "", WhereParameter.Operand.Equal, False, Nothing, "LogReconhecimentoJurosObra")
				_clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property UsrCad_lrjo() As JoinCondition
		Get
			Dim where As JoinCondition
			If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_lrjo) Then
				where = _clause.JoinConditions(ColumnNames.UsrCad_lrjo)
			Else
				where = New JoinCondition(ColumnNames.UsrCad_lrjo, Parameters.UsrCad_lrjo, "", WhereParameter.Operand.Equal, False, Nothing, "LogReconhecimentoJurosObra")
				_clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property DataCad_lrjo() As JoinCondition
		Get
			Dim where As JoinCondition
			If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_lrjo) Then
				where = _clause.JoinConditions(ColumnNames.DataCad_lrjo)
			Else
				where = New JoinCondition(ColumnNames.DataCad_lrjo, Parameters.DataCad_lrjo, "", WhereParameter.Operand.Equal, False, Nothing, "LogReconhecimentoJurosObra")
				_clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property


			private _clause as JoinParameter
		End Class
#End Region

	Public Sub New(ByVal JParameter As JoinParameter)
		Me._joinparameter = JParameter
	End Sub

	''' <summary>
	''' Created on first use and kept, so the column properties below always go through the same
	''' JoinParameter.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffJoinParameter(_joinparameter)
			End If

			Return _tearOff
		End Get
	End Property

	''' <summary>
	''' Result columns are recorded on the JoinParameter as columns taken from the joined table.
	''' </summary>
	Public Sub AddResultColumn(ColumnName As String)
		_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub

	Public Sub ClearResultColumn()
		_joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

	''' <summary>
	''' Both the shared dictionary and the per-column caches are cleared; otherwise a cached
	''' condition would survive as an object that is no longer part of the join.
	''' </summary>
	Protected Sub ClearJoinConditions
		_joinparameter.JoinConditions.Clear
		_Num_lrjo_J = Nothing
		_CodMotivo_lrjo_J = Nothing
		_NumRjo_lrjo_J = Nothing
		_UsrCad_lrjo_J = Nothing
		_DataCad_lrjo_J = Nothing
	End Sub

       Public Overloads Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
           Dim where As JoinCondition
           Dim conditionFrom As String
           If FromJoinClause Is Nothing Then
               conditionFrom = ColumnParameter.Name.Replace("@","")
           Else
               conditionFrom = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
           End If
           If _joinparameter.JoinConditions.ContainsKey(conditionFrom) Then
               where = _joinparameter.JoinConditions(conditionFrom)
           Else
               ' No table name is passed here, unlike the per-column TearOff conditions.
               where = New JoinCondition(conditionFrom, ColumnParameter, "", Operand, False, Nothing, Nothing)
               _joinparameter.AddJoinCondition(where)
           End If
           Return where
       End Function

	Public ReadOnly Property Num_lrjo() As JoinCondition
		Get
			' Cached per JoinClause instance, so it lasts only as long as the caller keeps this
			' wrapper.
			If _Num_lrjo_J Is Nothing Then
				_Num_lrjo_J = TearOff.Num_lrjo
			End If
			Return _Num_lrjo_J
		End Get
	End Property

	Public ReadOnly Property CodMotivo_lrjo() As JoinCondition
		Get
			If _CodMotivo_lrjo_J Is Nothing Then
				_CodMotivo_lrjo_J = TearOff.CodMotivo_lrjo
			End If
			Return _CodMotivo_lrjo_J
		End Get
	End Property

	Public ReadOnly Property NumRjo_lrjo() As JoinCondition
		Get
			If _NumRjo_lrjo_J Is Nothing Then
				_NumRjo_lrjo_J = TearOff.NumRjo_lrjo
			End If
			Return _NumRjo_lrjo_J
		End Get
	End Property

	Public ReadOnly Property UsrCad_lrjo() As JoinCondition
		Get
			If _UsrCad_lrjo_J Is Nothing Then
				_UsrCad_lrjo_J = TearOff.UsrCad_lrjo
			End If
			Return _UsrCad_lrjo_J
		End Get
	End Property

	Public ReadOnly Property DataCad_lrjo() As JoinCondition
		Get
			If _DataCad_lrjo_J Is Nothing Then
				_DataCad_lrjo_J = TearOff.DataCad_lrjo
			End If
			Return _DataCad_lrjo_J
		End Get
	End Property


	Private _Num_lrjo_J As JoinCondition = Nothing
	Private _CodMotivo_lrjo_J As JoinCondition = Nothing
	Private _NumRjo_lrjo_J As JoinCondition = Nothing
	Private _UsrCad_lrjo_J As JoinCondition = Nothing
	Private _DataCad_lrjo_J As JoinCondition = Nothing
	Private _joinparameter As JoinParameter
	Private _tearOff As TearOffJoinParameter
	End Class
#End Region

#Region "SqlClientEntity Overrides"

#Region "Public Overrides"
	Public Overrides Sub AddNew()
		MyBase.AddNew()
      End Sub
          
      ''' <summary>
      ''' Loads every row with no parameters; the ListDictionary stays Nothing because the text has
      ''' no placeholders.
      ''' </summary>
      Public Function LoadAll() As Boolean
          Dim parameters As System.Collections.Specialized.ListDictionary = Nothing
          Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
      End Function

	''' <summary>
	''' The key value travels in listParameters, and CriaDeclaracaoParametros turns that list into a
	''' declaration prefix placed before the SELECT.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_lrjo As Int64) As Boolean
		Dim listParameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary
		Dim sqlwherePrimaryKey As String = ""
	
		listParameters.Add(Parameters.Num_lrjo, Num_lrjo)
		
	Dim sqlFrom As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
	' sqlwherePrimaryKey is still empty at this point, so the text ends in "WHERE ". The key
	' condition from GetWherePrimaryKey is appended only when the full text is passed to
	' LoadFromSql, and that order is what completes the statement.
	sqlFrom = sqlFrom & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlwherePrimaryKey

	sqlwherePrimaryKey = MyBase.GetWherePrimaryKey
	Return MyBase.LoadFromSql(sqlFrom & sqlwherePrimaryKey, listParameters, CommandTypeEnum.adCmdText)
	End Function
	
	''' <summary>
	''' Created on the first call to ColumnNamesCOM and reused afterwards.
	''' </summary>
	Private abm As LogReconhecimentoJurosObraColumnNames
	Public Function ColumnNamesCOM() As LogReconhecimentoJurosObraColumnNames
	    If abm Is Nothing Then
            abm = New LogReconhecimentoJurosObraColumnNames()
	    End If
	    Return abm
	End Function

''' <summary>
''' Exposes the same strings as ColumnNames, but as COM-callable properties, because ColumnNames is
''' marked not visible to COM.
''' </summary>
<ComClass()> Public Class LogReconhecimentoJurosObraColumnNames
		Public ReadOnly Property Num_lrjo() As String
			Get
			    Return ColumnNames.Num_lrjo
			End Get
        End Property
        Public ReadOnly Property CodMotivo_lrjo() As String
			Get
			    Return ColumnNames.CodMotivo_lrjo
			End Get
        End Property
        Public ReadOnly Property NumRjo_lrjo() As String
			Get
			    Return ColumnNames.NumRjo_lrjo
			End Get
        End Property
        Public ReadOnly Property UsrCad_lrjo() As String
			Get
			    Return ColumnNames.UsrCad_lrjo
			End Get
        End Property
        Public ReadOnly Property DataCad_lrjo() As String
			Get
			    Return ColumnNames.DataCad_lrjo
			End Get
        End Property
	End Class

	''' <summary>
	''' The Parameters names are these strings with an "@" prefix, which GetInsertCommand and the
	''' join helper strip to rebuild column names.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames
		Public Const Num_lrjo As String = "Num_lrjo"
		Public Const CodMotivo_lrjo As String = "CodMotivo_lrjo"
		Public Const NumRjo_lrjo As String = "NumRjo_lrjo"
		Public Const UsrCad_lrjo As String = "UsrCad_lrjo"
		Public Const DataCad_lrjo As String = "DataCad_lrjo"
	End Class

#End Region

#End Region

	''' <summary>
	''' Typed accessors read and write the current row's column through GetField, passing the cached
	''' Field slot and the column name.
	''' </summary>
	Public Overridable Property Num_lrjo As Int64
		Get
			Return MyBase.GetLong(MyBase.GetField(Me.fields.Num_lrjo, "Num_lrjo"))
		End Get
		Set(ByVal Value As Int64)
			MyBase.SetLong(MyBase.GetField(Me.fields.Num_lrjo, "Num_lrjo"), Value)
		End Set
	End Property

	''' <summary>
	''' Int16 here matches the SmallInt type of the CodMotivo_lrjo parameter; the Int64 properties
	''' match BigInt.
	''' </summary>
	Public Overridable Property CodMotivo_lrjo As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.CodMotivo_lrjo, "CodMotivo_lrjo"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.CodMotivo_lrjo, "CodMotivo_lrjo"), Value)
		End Set
	End Property

	Public Overridable Property NumRjo_lrjo As Int64
		Get
			Return MyBase.GetLong(MyBase.GetField(Me.fields.NumRjo_lrjo, "NumRjo_lrjo"))
		End Get
		Set(ByVal Value As Int64)
			MyBase.SetLong(MyBase.GetField(Me.fields.NumRjo_lrjo, "NumRjo_lrjo"), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_lrjo As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_lrjo, "UsrCad_lrjo"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_lrjo, "UsrCad_lrjo"), Value)
		End Set
	End Property

	Public Overridable Property DataCad_lrjo As datetime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_lrjo, "DataCad_lrjo"))
		End Get
		Set(ByVal Value As datetime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_lrjo, "DataCad_lrjo"), Value)
		End Set
	End Property


	
' Esta Property associa, um valor do banco de dados a variavel. Fazendo com que não haja erro caso a variavel
' seja modificada, porem o valor do banco seja nulo.
       Public Overridable Property s_Num_lrjo As String
           Get
               ' A NULL column reads as String.Empty, the same value the setter maps back to NULL,
               ' so an empty round trip keeps the column NULL.
               If Me.IsColumnNull("Num_lrjo") Then
                   Return String.Empty
               Else
                   Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.Num_lrjo, "Num_lrjo"))
               End If
		End Get
		Set(ByVal Value As String)
               ' An empty string stores a database NULL; any other text is converted by
               ' SetLongAsString and written through the typed Num_lrjo property.
               If String.Empty = value Then
                   Me.SetColumnNull("Num_lrjo")
               Else
                   Me.Num_lrjo = MyBase.SetLongAsString(Value)
               End If
		End Set
	End Property

' Esta Property associa, um valor do banco de dados a variavel. Fazendo com que não haja erro caso a variavel
' seja modificada, porem o valor do banco seja nulo.
       Public Overridable Property s_CodMotivo_lrjo As String
           Get
               If Me.IsColumnNull("CodMotivo_lrjo") Then
                   Return String.Empty
               Else
                   Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.CodMotivo_lrjo, "CodMotivo_lrjo"))
               End If
		End Get
		Set(ByVal Value As String)
               ' An empty string stores NULL; other text is converted by SetShortAsString and goes
               ' through the Int16 property.
               If String.Empty = value Then
                   Me.SetColumnNull("CodMotivo_lrjo")
               Else
                   Me.CodMotivo_lrjo = MyBase.SetShortAsString(Value)
               End If
		End Set
	End Property

' Esta Property associa, um valor do banco de dados a variavel. Fazendo com que não haja erro caso a variavel
' seja modificada, porem o valor do banco seja nulo.
       Public Overridable Property s_NumRjo_lrjo As String
           Get
               If Me.IsColumnNull("NumRjo_lrjo") Then
                   Return String.Empty
               Else
                   Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.NumRjo_lrjo, "NumRjo_lrjo"))
               End If
		End Get
		Set(ByVal Value As String)
               If String.Empty = value Then
                   Me.SetColumnNull("NumRjo_lrjo")
               Else
                   Me.NumRjo_lrjo = MyBase.SetLongAsString(Value)
               End If
		End Set
	End Property

' Esta Property associa, um valor do banco de dados a variavel. Fazendo com que não haja erro caso a variavel
' seja modificada, porem o valor do banco seja nulo.
       Public Overridable Property s_UsrCad_lrjo As String
           Get
               If Me.IsColumnNull("UsrCad_lrjo") Then
                   Return String.Empty
               Else
                   Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_lrjo, "UsrCad_lrjo"))
               End If
		End Get
		Set(ByVal Value As String)
               ' For this string column, an empty value still becomes NULL rather than an empty
               ' string in the database.
               If String.Empty = value Then
                   Me.SetColumnNull("UsrCad_lrjo")
               Else
                   Me.UsrCad_lrjo = MyBase.SetStringAsString(Value)
               End If
		End Set
	End Property

' Esta Property associa, um valor do banco de dados a variavel. Fazendo com que não haja erro caso a variavel
' seja modificada, porem o valor do banco seja nulo.
       Public Overridable Property s_DataCad_lrjo As String
           Get
               If Me.IsColumnNull("DataCad_lrjo") Then
                   Return String.Empty
               Else
                   Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_lrjo, "DataCad_lrjo"))
               End If
		End Get
		Set(ByVal Value As String)
               ' An empty string stores NULL; other text is converted by SetDateTimeAsString
               ' before being assigned.
               If String.Empty = value Then
                   Me.SetColumnNull("DataCad_lrjo")
               Else
                   Me.DataCad_lrjo = MyBase.SetDateTimeAsString(Value)
               End If
		End Set
	End Property


#Region "SqlClientEntity Overrides"

	''' <summary>
	''' Builds a parameterised INSERT for the four non-identity columns, followed by a SELECT that
	''' writes SCOPE_IDENTITY() into the Num_lrjo output parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()
		Dim fields As StringBuilder = New StringBuilder()
		Dim args As StringBuilder = New StringBuilder()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)
		Dim p As Parameter
		For Each p In cmd.Parameters
			' Num_lrjo is left out of both the column list and the placeholder list because the
			' database assigns it.
			If p.Name <> Parameters.Num_lrjo.Name Then
				fields.Append("[") 
				fields.Append(p.Name.Replace("@", ""))
				fields.Append("],")
				args.Append("?,")
			End If 
		Next 
		
		dim p0 as Parameter = new ParameterClass()
		
		' Marking the key as output lets the identity value come back through that parameter after
		' execution.
		cmd.Parameters(Parameters.Num_lrjo.Name).Direction = ParameterDirectionEnum.adParamOutput
		' Placeholders are positional. Because CreateParameters appends Num_lrjo last, the four
		' "?" in VALUES bind to CodMotivo, NumRjo, UsrCad and DataCad, and the final "?" binds to
		' Num_lrjo. With the default QuerySource the text is INSERT INTO
		' [LogReconhecimentoJurosObra]
		' ([CodMotivo_lrjo],[NumRjo_lrjo],[UsrCad_lrjo],[DataCad_lrjo]) VALUES (?,?,?,?) SELECT ?
		' = SCOPE_IDENTITY(). ToString(0, Length - 1) drops the trailing comma.
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
			Me.QuerySource, _
			fields.ToString(0, fields.Length - 1), _
			args.ToString(0, args.Length - 1), _
			"?")
		Return cmd
	End Function

	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' GetSQLUpdate receives the full parameter list, key included, and builds the statement
		' text from it.
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		
		return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As Command
		Dim sbParameters As StringBuilder = New StringBuilder()
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		
		' Only the key parameter is needed. CriaDeclaracaoParametros produces the declaration
		' prefix, and the DELETE with the GetWherePrimaryKey condition is appended after it.
		cmd.Parameters.Append(Parameters.Num_lrjo)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		
		cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()
		
		Return(cmd)
	End Function

	''' <summary>
	''' The order matters: GetInsertCommand relies on Num_lrjo being appended last so that the
	''' trailing "?" of its SELECT binds to it.
	''' </summary>
	Private Sub CreateParameters(cmd As Command)

		cmd.Parameters.Append(Parameters.CodMotivo_lrjo)
		cmd.Parameters.Append(Parameters.NumRjo_lrjo)
		cmd.Parameters.Append(Parameters.UsrCad_lrjo)
		cmd.Parameters.Append(Parameters.DataCad_lrjo)
		cmd.Parameters.Append(Parameters.Num_lrjo)
	End Sub

	''' <summary>
	''' Num_lrjo is both the only key column and the identity, which matches its exclusion from the
	''' INSERT column list.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Num_lrjo"}
	End Function

	Protected Overrides Function GetIdentityField() As String 
		Return "Num_lrjo" 
	End Function
#End Region	

#Region "Except Methods"
	''' <summary>
	''' This positions the cursor by counting MoveNext calls from the first row. With three
	''' rows: Index 2 lands on the third row, Index 3 or more ends on the last row, and 0 or any
	''' negative value stays on the first row.
	''' </summary>
	Public Sub Item(ByVal Index as Integer)
		' With an empty recordset RowCount is 0, so any Index of 0 or more takes this branch; the
		' loop runs from 0 to -2, does nothing, and leaves the cursor where Rewind put it.
		If Index >= me.RowCount then
			Me.Rewind
			For i as Integer = 0 To me.RowCount - 2
				Me.MoveNext
			Next
		Else If Index <= 0 then
			Me.Rewind
		Else
			Me.Rewind
			For i as Integer = 0 To Index - 1
				Me.MoveNext
			Next
		End If
	End Sub
#End Region

#Region "Joins Methods"
	
	''' <summary>
	''' Looks up the inherited join list by alias and wraps the match in a new JoinClause on every
	''' lookup. Per-column caches therefore last only as long as the caller keeps that wrapper,
	''' while the conditions themselves stay in the underlying JoinParameter. An unknown alias gives
	''' Nothing.
	''' </summary>
	<ComVisible(False)> Public class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
	
		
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

	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If Me._joins Is Nothing Then
				Me._joins = new JoinsProxy
				' The proxy is registered with Query.SetJoins only once, on first access, so joins
				' added through it later are seen by the same query.
				MyBase.Query.SetJoins(_joins)
			End If

			Return Me._joins
		End Get
	End Property
	
	Private _joins as JoinsProxy = Nothing
#End Region

#Region "Alter Methods"
	''' <summary>
	''' Throw with no operand rethrows the caught exception unchanged, so the Try blocks in this
	''' region pass exceptions through as they are.
	''' </summary>
	Private Sub ValidaDados(ByVal objLogReconhecimentoJurosObraInfo As LogReconhecimentoJurosObraInfo)
	Try
		ValidaDadosNotNull(objLogReconhecimentoJurosObraInfo)
	Catch ex As Exception
	    throw
	End Try

	End Sub
      
	Private Sub ValidaDELETE(ByVal Num_lrjo As Int64 )


	End Sub

	''' <summary>
	''' Collects every failing column before throwing, so one exception names all of them. Example:
	''' UsrCad_lrjo Nothing and DataCad_lrjo equal to the "#12:00:00 AM#" value give
	''' "UsrCad_lrjo,DataCad_lrjo,", trailing comma included, as the second argument of
	''' ExceptionValoresInvalidos.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objLogReconhecimentoJurosObraInfo As LogReconhecimentoJurosObraInfo)
		
		Dim cCampoNull As String = ""
		
		Try
			If objLogReconhecimentoJurosObraInfo.UsrCad_lrjo Is Nothing Then
				cCampoNull += "UsrCad_lrjo,"
			End If
			If objLogReconhecimentoJurosObraInfo.DataCad_lrjo = "#12:00:00 AM#" then
				cCampoNull += "DataCad_lrjo,"
			End If
			
			If cCampoNull<>"" Then
				Throw New ExceptionValoresInvalidos("", cCampoNull)
			End If
		Catch ex As Exception
			Throw
		End Try

	End Sub


	''' <summary>
	''' Works as an in-memory upsert. When rows are loaded, FindByPrimaryKey positions on the row
	''' with the info's key, and a new row is added only if none is found (EOF); otherwise the found
	''' row is the one overwritten. Num_lrjo is not copied because it is the identity.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objLogReconhecimentoJurosObraInfo As LogReconhecimentoJurosObraInfo)
		Try
			ValidaDados(objLogReconhecimentoJurosObraInfo)
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objLogReconhecimentoJurosObraInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			Me.CodMotivo_lrjo = objLogReconhecimentoJurosObraInfo.CodMotivo_lrjo
			Me.NumRjo_lrjo = objLogReconhecimentoJurosObraInfo.NumRjo_lrjo
			Me.UsrCad_lrjo = objLogReconhecimentoJurosObraInfo.UsrCad_lrjo
			Me.DataCad_lrjo = objLogReconhecimentoJurosObraInfo.DataCad_lrjo
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	Public Overloads Function Insert(ByVal objLogReconhecimentoJurosObraInfo As LogReconhecimentoJurosObraInfo) As Integer
		Try
			ValidaDados(objLogReconhecimentoJurosObraInfo)
			MyBase.Insert(objLogReconhecimentoJurosObraInfo)
			' The returned number is read from the info after the base Insert. CInt narrows it to
			' Integer, so a key above Integer.MaxValue raises OverflowException.
			Return CInt(objLogReconhecimentoJurosObraInfo.Num_lrjo)
		Catch ex As Exception
			Throw
		End Try
	End Function

	Public Overloads Sub Alter(ByVal objLogReconhecimentoJurosObraInfo As LogReconhecimentoJurosObraInfo)
		Try
			' Validation runs first and throws on failure, so invalid data does not reach
			' MyBase.Alter.
			ValidaDados(objLogReconhecimentoJurosObraInfo)
			MyBase.Alter(objLogReconhecimentoJurosObraInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Delete(ByVal Num_lrjo As Int64)
		Try
			ValidaDELETE(Num_lrjo)

			' Builds an info that carries only the key and routes it through the info overload, so
			' both delete paths share the same recordset cleanup.
			Dim objInfo As New LogReconhecimentoJurosObraInfo
			objInfo.Num_lrjo = Num_lrjo
			Delete(objInfo)
		Catch ex As Exception
		    throw
		End Try
	End Sub

	Public Overloads Sub Delete(ByVal objLogReconhecimentoJurosObraInfo As LogReconhecimentoJurosObraInfo)
		Dim objFornecedor As New LogReconhecimentoJurosObra
		Try
			ValidaDELETE(objLogReconhecimentoJurosObraInfo.Num_lrjo)

			MyBase.Delete(objLogReconhecimentoJurosObraInfo)
			' After the database delete, the same row is also removed from the loaded recordset,
			' if any rows are loaded.
			If MyBase.RowCount <> 0 Then
				' Position and filter are saved before FindByPrimaryKey moves the cursor, and
				' restored afterwards whether or not the row was found.
				MyBase.ArmazenarPosicaoEFiltro()
				Dim objInfo As New LogReconhecimentoJurosObraInfo
				objInfo.Num_lrjo = objLogReconhecimentoJurosObraInfo.Num_lrjo
				MyBase.FindByPrimaryKey(objInfo)
				If Not Me.DefaultView.EOF Then
					' The delete and its acceptance use adAffectCurrent, so only the found row is
					' touched and the other rows keep their state.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Function GetInfoData() As LogReconhecimentoJurosObraInfo
		Dim objInfo As New LogReconhecimentoJurosObraInfo
		' The fields are copied only when neither BOF nor EOF is true, that is, when there is
		' a current row. Otherwise the info keeps its default values.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objInfo.Num_lrjo = Me.Num_lrjo
			objInfo.CodMotivo_lrjo = Me.CodMotivo_lrjo
			objInfo.NumRjo_lrjo = Me.NumRjo_lrjo
			objInfo.UsrCad_lrjo = Me.UsrCad_lrjo
			objInfo.DataCad_lrjo = Me.DataCad_lrjo
		End If
		Return objInfo
	End Function

#End Region

	''' <summary>
	''' Each property read calls CriaADODBAParameter again; nothing is stored here. Names carry an
	''' "@" prefix, and the size argument is 8 for the VarChar user column and 0 for the fixed-size
	''' types.
	''' </summary>
	<ComVisible(False)>Public Class Parameters

 		
		Public Shared ReadOnly Property Num_lrjo As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_lrjo", System.Data.SqlDbType.BigInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodMotivo_lrjo As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodMotivo_lrjo", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumRjo_lrjo As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumRjo_lrjo", System.Data.SqlDbType.BigInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_lrjo As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_lrjo", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_lrjo As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_lrjo", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class
End Class
