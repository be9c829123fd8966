' Maps the SalarioFunc table onto an entity built on SqlClientEntity. It exposes typed and
' string-typed accessors for the nine columns of the current row, builds the SQL for loading,
' inserting, updating and deleting, and offers nested builders for where, aggregate and join
' clauses. Each column property passes its MyFields slot and its ColumnNames constant to GetField,
' then reads or writes through the typed helpers of the base class. The Where, Aggregate and Joins
' properties each create one clause object per entity on first use, and these objects register
' parameters on the entity's Query. Methods that take a SalarioFuncInfo validate required values
' before AddNew, Insert and Alter, and Delete removes the row both through the base class and from
' the locally loaded view.
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Runtime.InteropServices

''' <summary>
''' Declared MustInherit, so only a derived class can be instantiated; the members here give that
''' class its table mapping.
''' </summary>
Public MustInherit Class _SalarioFunc
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column; every typed and string property hands its slot to GetField
	''' together with the column name.
	''' </summary>
	Private fields As New MyFields()

	Public Sub New()
		' LoadAll, LoadByPrimaryKey, the insert and delete commands and every where parameter read
		' the table name from QuerySource, so this value must match the table in the database.
		Me.QuerySource = "SalarioFunc"
	End Sub

	''' <summary>
	''' Appends a blank row through the base class without copying any values; the overload taking a
	''' SalarioFuncInfo also fills the row.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row of the table with no filter and returns whatever LoadFromSql returns.
	''' </summary>
	Public Function LoadAll() As Boolean
		Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	End Function

	''' <summary>
	''' Loads the rows that match both key columns. The two key values are stored in a
	''' ListDictionary keyed by parameter objects, and CriaDeclaracaoParametros turns that list into
	''' text placed before the SELECT. The key condition from GetWherePrimaryKey is joined on in the
	''' final LoadFromSql call, which also receives listaParametros. For example, keys 10 and 2 send
	''' that text, then the SELECT with the key condition, with 10 and 2 supplied as the values.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodPes_SalF As Integer, ByVal Num_SalF As Integer) As Boolean

		Dim listaParametros As ListDictionary = New ListDictionary()
		Dim strWhere As String = ""
		listaParametros.Add(_SalarioFunc.Parameters.CodPes_SalF, CodPes_SalF)
		listaParametros.Add(_SalarioFunc.Parameters.Num_SalF, Num_SalF)

		' The parameter order in listaParametros, CodPes_SalF then Num_SalF, matches the key order
		' returned by GetPrimaryKeyFields.
		Dim sqlAccessString As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)

		sqlAccessString = sqlAccessString + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere

		' The key condition is fetched only here and is appended in the return statement, so the
		' statement sent to LoadFromSql ends with WHERE followed by this text.
		strWhere = Me.GetWherePrimaryKey()

		Return Me.LoadFromSql(sqlAccessString + strWhere, listaParametros)
	End Function

	''' <summary>
	''' Creates one SalarioFuncColumnNames on first call and returns that same instance afterwards.
	''' ColumnNames is marked ComVisible(False), so COM callers read the column names through this
	''' ComClass wrapper instead.
	''' </summary>
	Public Function ColumnNamesCOM() As SalarioFuncColumnNames
		If _salarioFuncColumnNames Is Nothing Then _salarioFuncColumnNames = New SalarioFuncColumnNames()
		Return _salarioFuncColumnNames
	End Function
	Private _salarioFuncColumnNames As SalarioFuncColumnNames


#Region "Propriedades"
	''' <summary>
	''' Integer value of the current row, read and written through GetInteger and SetInteger; null
	''' handling lives in s_CodPes_SalF, not here.
	''' </summary>
	Public Overridable Property CodPes_SalF() As Integer
		Get
			Return Me.GetInteger(Me.GetField(fields.CodPes_SalF, ColumnNames.CodPes_SalF))
		End Get
		Set
			Me.SetInteger(Me.GetField(fields.CodPes_SalF, ColumnNames.CodPes_SalF), Value)
		End Set
	End Property
	''' <summary>
	''' Second key column, always paired with CodPes_SalF in GetPrimaryKeyFields, LoadByPrimaryKey,
	''' GetDeleteCommand and both Delete overloads.
	''' </summary>
	Public Overridable Property Num_SalF() As Integer
		Get
			Return Me.GetInteger(Me.GetField(fields.Num_SalF, ColumnNames.Num_SalF))
		End Get
		Set
			Me.SetInteger(Me.GetField(fields.Num_SalF, ColumnNames.Num_SalF), Value)
		End Set
	End Property
	''' <summary>
	''' Nullable column: AddNew and GetInfoData test IsColumnNull before reading or copying it,
	''' instead of going through this property blindly.
	''' </summary>
	Public Overridable Property NumCapRH_SalF() As Integer
		Get
			Return Me.GetInteger(Me.GetField(fields.NumCapRH_SalF, ColumnNames.NumCapRH_SalF))
		End Get
		Set
			Me.SetInteger(Me.GetField(fields.NumCapRH_SalF, ColumnNames.NumCapRH_SalF), Value)
		End Set
	End Property
	''' <summary>
	''' Double value; its command parameter is the only one built with DataTypeEnum.adDouble and the
	''' two numbers 18 and 6.
	''' </summary>
	Public Overridable Property Renda_SalF() As Double
		Get
			Return Me.GetDouble(Me.GetField(fields.Renda_SalF, ColumnNames.Renda_SalF))
		End Get
		Set
			Me.SetDouble(Me.GetField(fields.Renda_SalF, ColumnNames.Renda_SalF), Value)
		End Set
	End Property
	''' <summary>
	''' Text column whose parameter is VarChar of size 5; ValidaDadosNotNull rejects an info object
	''' whose Moeda_SalF is Nothing.
	''' </summary>
	Public Overridable Property Moeda_SalF() As String
		Get
			Return Me.GetString(Me.GetField(fields.Moeda_SalF, ColumnNames.Moeda_SalF))
		End Get
		Set
			Me.SetString(Me.GetField(fields.Moeda_SalF, ColumnNames.Moeda_SalF), Value)
		End Set
	End Property
	''' <summary>
	''' Text column with a VarChar parameter of size 8, required by ValidaDadosNotNull.
	''' </summary>
	Public Overridable Property UsrCad_SalF() As String
		Get
			Return Me.GetString(Me.GetField(fields.UsrCad_SalF, ColumnNames.UsrCad_SalF))
		End Get
		Set
			Me.SetString(Me.GetField(fields.UsrCad_SalF, ColumnNames.UsrCad_SalF), Value)
		End Set
	End Property
	''' <summary>
	''' Date column, copied unconditionally by AddNew and GetInfoData and checked by
	''' ValidaDadosNotNull.
	''' </summary>
	Public Overridable Property DataCad_SalF() As DateTime
		Get
			Return Me.GetDateTime(Me.GetField(fields.DataCad_SalF, ColumnNames.DataCad_SalF))
		End Get
		Set
			Me.SetDateTime(Me.GetField(fields.DataCad_SalF, ColumnNames.DataCad_SalF), Value)
		End Set
	End Property
	''' <summary>
	''' Optional text column with a VarChar parameter of size 8; AddNew sets it to null when the
	''' info object has it null.
	''' </summary>
	Public Overridable Property UsrAlt_SalF() As String
		Get
			Return Me.GetString(Me.GetField(fields.UsrAlt_SalF, ColumnNames.UsrAlt_SalF))
		End Get
		Set
			Me.SetString(Me.GetField(fields.UsrAlt_SalF, ColumnNames.UsrAlt_SalF), Value)
		End Set
	End Property
	''' <summary>
	''' Optional date column; AddNew and GetInfoData both skip copying it when it is null.
	''' </summary>
	Public Overridable Property DataAlt_SalF() As DateTime
		Get
			Return Me.GetDateTime(Me.GetField(fields.DataAlt_SalF, ColumnNames.DataAlt_SalF))
		End Get
		Set
			Me.SetDateTime(Me.GetField(fields.DataAlt_SalF, ColumnNames.DataAlt_SalF), Value)
		End Set
	End Property

#End Region

#Region "String Properties"

	''' <summary>
	''' String view of the key column. A null column reads as String.Empty, and assigning
	''' String.Empty sets the column to null instead of parsing it. Any other text is converted by
	''' SetIntegerAsString and then stored through the typed setter. For example, "15" stores 15 and
	''' "" stores null.
	''' </summary>
	Public Overridable Property s_CodPes_SalF() As String
		Get
			If Me.IsColumnNull(ColumnNames.CodPes_SalF) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.CodPes_SalF, ColumnNames.CodPes_SalF))
			End If

		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CodPes_SalF)
			Else
				Me.CodPes_SalF = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Same pattern as s_CodPes_SalF: an empty string maps to null in both directions.
	''' </summary>
	Public Overridable Property s_Num_SalF() As String
		Get
			If Me.IsColumnNull(ColumnNames.Num_SalF) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.Num_SalF, ColumnNames.Num_SalF))
			End If

		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Num_SalF)
			Else
				Me.Num_SalF = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Same null-to-empty mapping; this is the natural way to clear this nullable column from text
	''' input.
	''' </summary>
	Public Overridable Property s_NumCapRH_SalF() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumCapRH_SalF) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.NumCapRH_SalF, ColumnNames.NumCapRH_SalF))
			End If

		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumCapRH_SalF)
			Else
				Me.NumCapRH_SalF = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Uses the Double conversion helpers; an empty string still clears the column instead of
	''' storing zero.
	''' </summary>
	Public Overridable Property s_Renda_SalF() As String
		Get
			If Me.IsColumnNull(ColumnNames.Renda_SalF) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.Renda_SalF, ColumnNames.Renda_SalF))
			End If

		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Renda_SalF)
			Else
				Me.Renda_SalF = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Text-to-text mapping, but an empty string is stored as null, so an empty currency text
	''' cannot be saved through this property; assign Moeda_SalF directly for that.
	''' </summary>
	Public Overridable Property s_Moeda_SalF() As String
		Get
			If Me.IsColumnNull(ColumnNames.Moeda_SalF) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.Moeda_SalF, ColumnNames.Moeda_SalF))
			End If

		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Moeda_SalF)
			Else
				Me.Moeda_SalF = Me.SetStringAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Same rule as s_Moeda_SalF: String.Empty means null, not an empty value.
	''' </summary>
	Public Overridable Property s_UsrCad_SalF() As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_SalF) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.UsrCad_SalF, ColumnNames.UsrCad_SalF))
			End If

		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrCad_SalF)
			Else
				Me.UsrCad_SalF = Me.SetStringAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Uses the DateTime conversion helpers; the empty-string case bypasses them and nulls the
	''' column.
	''' </summary>
	Public Overridable Property s_DataCad_SalF() As String
		Get
			If Me.IsColumnNull(ColumnNames.DataCad_SalF) Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(fields.DataCad_SalF, ColumnNames.DataCad_SalF))
			End If

		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataCad_SalF)
			Else
				Me.DataCad_SalF = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' String.Empty nulls this optional column, matching how AddNew treats a null UsrAlt_SalF.
	''' </summary>
	Public Overridable Property s_UsrAlt_SalF() As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrAlt_SalF) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.UsrAlt_SalF, ColumnNames.UsrAlt_SalF))
			End If

		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrAlt_SalF)
			Else
				Me.UsrAlt_SalF = Me.SetStringAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Same date mapping as s_DataCad_SalF, applied to the optional change date.
	''' </summary>
	Public Overridable Property s_DataAlt_SalF() As String
		Get
			If Me.IsColumnNull(ColumnNames.DataAlt_SalF) Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(fields.DataAlt_SalF, ColumnNames.DataAlt_SalF))
			End If

		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataAlt_SalF)
			Else
				Me.DataAlt_SalF = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "Where Clause"
	''' <summary>
	''' Builds equality filters on the entity's Query. Each column property obtains its
	''' WhereParameter once through the TearOff and keeps it, so reading the same property twice
	''' returns one parameter that was registered only once.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first access and then reused for the life of this clause.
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
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property CodPes_SalF() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodPes_SalF, Parameters.CodPes_SalF, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so simply reading this property
					' changes the query that will be run.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Num_SalF() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Num_SalF, Parameters.Num_SalF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property NumCapRH_SalF() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_SalF, Parameters.NumCapRH_SalF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Renda_SalF() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Renda_SalF, Parameters.Renda_SalF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Moeda_SalF() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Moeda_SalF, Parameters.Moeda_SalF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property UsrCad_SalF() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrCad_SalF, Parameters.UsrCad_SalF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property DataCad_SalF() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataCad_SalF, Parameters.DataCad_SalF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property UsrAlt_SalF() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_SalF, Parameters.UsrAlt_SalF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property DataAlt_SalF() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataAlt_SalF, Parameters.DataAlt_SalF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property


			Private _clause As WhereClause
		End Class
#End Region

		''' <summary>
		''' The first read registers the parameter through the TearOff; later reads return the
		''' cached one until WhereClauseReset clears it.
		''' </summary>
		Public ReadOnly Property CodPes_SalF() As WhereParameter
			Get
				If _CodPes_SalF_W Is Nothing Then
					_CodPes_SalF_W = TearOff.CodPes_SalF
				End If
				Return _CodPes_SalF_W
			End Get
		End Property

		Public ReadOnly Property Num_SalF() As WhereParameter
			Get
				If _Num_SalF_W Is Nothing Then
					_Num_SalF_W = TearOff.Num_SalF
				End If
				Return _Num_SalF_W
			End Get
		End Property

		Public ReadOnly Property NumCapRH_SalF() As WhereParameter
			Get
				If _NumCapRH_SalF_W Is Nothing Then
					_NumCapRH_SalF_W = TearOff.NumCapRH_SalF
				End If
				Return _NumCapRH_SalF_W
			End Get
		End Property

		Public ReadOnly Property Renda_SalF() As WhereParameter
			Get
				If _Renda_SalF_W Is Nothing Then
					_Renda_SalF_W = TearOff.Renda_SalF
				End If
				Return _Renda_SalF_W
			End Get
		End Property

		Public ReadOnly Property Moeda_SalF() As WhereParameter
			Get
				If _Moeda_SalF_W Is Nothing Then
					_Moeda_SalF_W = TearOff.Moeda_SalF
				End If
				Return _Moeda_SalF_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_SalF() As WhereParameter
			Get
				If _UsrCad_SalF_W Is Nothing Then
					_UsrCad_SalF_W = TearOff.UsrCad_SalF
				End If
				Return _UsrCad_SalF_W
			End Get
		End Property

		Public ReadOnly Property DataCad_SalF() As WhereParameter
			Get
				If _DataCad_SalF_W Is Nothing Then
					_DataCad_SalF_W = TearOff.DataCad_SalF
				End If
				Return _DataCad_SalF_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_SalF() As WhereParameter
			Get
				If _UsrAlt_SalF_W Is Nothing Then
					_UsrAlt_SalF_W = TearOff.UsrAlt_SalF
				End If
				Return _UsrAlt_SalF_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_SalF() As WhereParameter
			Get
				If _DataAlt_SalF_W Is Nothing Then
					_DataAlt_SalF_W = TearOff.DataAlt_SalF
				End If
				Return _DataAlt_SalF_W
			End Get
		End Property

		''' <summary>
		''' Cache slots for the column properties above; Nothing means the column has no registered
		''' condition yet from this clause.
		''' </summary>
		Private _CodPes_SalF_W As WhereParameter = Nothing
		Private _Num_SalF_W As WhereParameter = Nothing
		Private _NumCapRH_SalF_W As WhereParameter = Nothing
		Private _Renda_SalF_W As WhereParameter = Nothing
		Private _Moeda_SalF_W As WhereParameter = Nothing
		Private _UsrCad_SalF_W As WhereParameter = Nothing
		Private _DataCad_SalF_W As WhereParameter = Nothing
		Private _UsrAlt_SalF_W As WhereParameter = Nothing
		Private _DataAlt_SalF_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the Query's where list together. Clearing only
		''' the caches would leave old conditions in the query, and flushing only the query would
		''' leave these properties returning parameters that the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

			_CodPes_SalF_W = Nothing
			_Num_SalF_W = Nothing
			_NumCapRH_SalF_W = Nothing
			_Renda_SalF_W = Nothing
			_Moeda_SalF_W = Nothing
			_UsrCad_SalF_W = Nothing
			_DataCad_SalF_W = Nothing
			_UsrAlt_SalF_W = Nothing
			_DataAlt_SalF_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' One WhereClause per entity, created on first access; filters are cleared with
	''' WhereClauseReset rather than by replacing this object.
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
	''' Counterpart of WhereClause for aggregate parameters, with the same caching and reset rules.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once per clause and reused afterwards.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each read builds a new AggregateParameter and adds it through AddAggregateParameter.
		''' Unlike the where tear-off, no QuerySource or operand is passed, and repeated reads add
		''' repeated parameters.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property CodPes_SalF() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_SalF, Parameters.CodPes_SalF)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Num_SalF() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Num_SalF, Parameters.Num_SalF)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property NumCapRH_SalF() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_SalF, Parameters.NumCapRH_SalF)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Renda_SalF() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Renda_SalF, Parameters.Renda_SalF)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Moeda_SalF() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Moeda_SalF, Parameters.Moeda_SalF)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property UsrCad_SalF() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_SalF, Parameters.UsrCad_SalF)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property DataCad_SalF() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_SalF, Parameters.DataCad_SalF)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property UsrAlt_SalF() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_SalF, Parameters.UsrAlt_SalF)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property DataAlt_SalF() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_SalF, Parameters.DataAlt_SalF)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
#End Region

		''' <summary>
		''' Cached after the first read, so the aggregate for this column is registered once until
		''' AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property CodPes_SalF() As AggregateParameter
			Get
				If _CodPes_SalF_W Is Nothing Then
					_CodPes_SalF_W = TearOff.CodPes_SalF
				End If
				Return _CodPes_SalF_W
			End Get
		End Property

		Public ReadOnly Property Num_SalF() As AggregateParameter
			Get
				If _Num_SalF_W Is Nothing Then
					_Num_SalF_W = TearOff.Num_SalF
				End If
				Return _Num_SalF_W
			End Get
		End Property

		Public ReadOnly Property NumCapRH_SalF() As AggregateParameter
			Get
				If _NumCapRH_SalF_W Is Nothing Then
					_NumCapRH_SalF_W = TearOff.NumCapRH_SalF
				End If
				Return _NumCapRH_SalF_W
			End Get
		End Property

		Public ReadOnly Property Renda_SalF() As AggregateParameter
			Get
				If _Renda_SalF_W Is Nothing Then
					_Renda_SalF_W = TearOff.Renda_SalF
				End If
				Return _Renda_SalF_W
			End Get
		End Property

		Public ReadOnly Property Moeda_SalF() As AggregateParameter
			Get
				If _Moeda_SalF_W Is Nothing Then
					_Moeda_SalF_W = TearOff.Moeda_SalF
				End If
				Return _Moeda_SalF_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_SalF() As AggregateParameter
			Get
				If _UsrCad_SalF_W Is Nothing Then
					_UsrCad_SalF_W = TearOff.UsrCad_SalF
				End If
				Return _UsrCad_SalF_W
			End Get
		End Property

		Public ReadOnly Property DataCad_SalF() As AggregateParameter
			Get
				If _DataCad_SalF_W Is Nothing Then
					_DataCad_SalF_W = TearOff.DataCad_SalF
				End If
				Return _DataCad_SalF_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_SalF() As AggregateParameter
			Get
				If _UsrAlt_SalF_W Is Nothing Then
					_UsrAlt_SalF_W = TearOff.UsrAlt_SalF
				End If
				Return _UsrAlt_SalF_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_SalF() As AggregateParameter
			Get
				If _DataAlt_SalF_W Is Nothing Then
					_DataAlt_SalF_W = TearOff.DataAlt_SalF
				End If
				Return _DataAlt_SalF_W
			End Get
		End Property

		''' <summary>
		''' Cache slots for the aggregate properties, emptied together by AggregateClauseReset.
		''' </summary>
		Private _CodPes_SalF_W As AggregateParameter = Nothing
		Private _Num_SalF_W As AggregateParameter = Nothing
		Private _NumCapRH_SalF_W As AggregateParameter = Nothing
		Private _Renda_SalF_W As AggregateParameter = Nothing
		Private _Moeda_SalF_W As AggregateParameter = Nothing
		Private _UsrCad_SalF_W As AggregateParameter = Nothing
		Private _DataCad_SalF_W As AggregateParameter = Nothing
		Private _UsrAlt_SalF_W As AggregateParameter = Nothing
		Private _DataAlt_SalF_W As AggregateParameter = Nothing

		''' <summary>
		''' Nulls every cache slot and flushes the Query's aggregate list in the same call, keeping
		''' the two in step as in WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_CodPes_SalF_W = Nothing
			_Num_SalF_W = Nothing
			_NumCapRH_SalF_W = Nothing
			_Renda_SalF_W = Nothing
			_Moeda_SalF_W = Nothing
			_UsrCad_SalF_W = Nothing
			_DataCad_SalF_W = Nothing
			_UsrAlt_SalF_W = Nothing
			_DataAlt_SalF_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' One AggregateClause per entity, created on first access.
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
	''' Builds a parameterised INSERT over all nine columns. CreateParameters fills cmd.Parameters,
	''' and the loop turns each parameter name into a bracketed column by removing "@", adding one
	''' "?" placeholder per parameter. Column order and placeholder order therefore both follow
	''' CreateParameters.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim strSQLInto As StringBuilder = New StringBuilder()
		Dim strSQLValues As StringBuilder = New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		Dim Param As Parameter
		For Each Param In cmd.Parameters

			strSQLInto.Append("[")
			strSQLInto.Append(Param.Name.Replace("@", ""))
			strSQLInto.Append("],")

			strSQLValues.Append("?,")

		Next

		' ToString(0, Length - 1) drops the trailing comma from each list. For example, with
		' parameters @A and @B the lists "[A],[B]," and "?,?," become "[A],[B]" and "?,?". With no
		' parameters the length would be -1 and ToString would throw, so CreateParameters must add
		' at least one.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSQLInto.ToString(0, strSQLInto.Length - 1), strSQLValues.ToString(0, strSQLValues.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' Uses the same nine-parameter list as the insert and leaves the statement text to
	''' GetSQLUpdate in the base class.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Only the two key parameters are appended. The text is the output of CriaDeclaracaoParametros
	''' for those parameters followed by a DELETE restricted by GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim strSQL As New StringBuilder()
		Dim Cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Cmd.CommandType = CommandTypeEnum.adCmdText
		Cmd.Parameters.Append(_SalarioFunc.Parameters.CodPes_SalF)
		Cmd.Parameters.Append(_SalarioFunc.Parameters.Num_SalF)

		Cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(Cmd)
		Cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

		Return Cmd
	End Function

	''' <summary>
	''' The order here defines the column order and "?" order of the INSERT; each Parameters
	''' property builds its parameter on every read, so every command gets its own objects.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(_SalarioFunc.Parameters.CodPes_SalF)
		cmd.Parameters.Append(_SalarioFunc.Parameters.Num_SalF)
		cmd.Parameters.Append(_SalarioFunc.Parameters.NumCapRH_SalF)
		cmd.Parameters.Append(_SalarioFunc.Parameters.Renda_SalF)
		cmd.Parameters.Append(_SalarioFunc.Parameters.Moeda_SalF)
		cmd.Parameters.Append(_SalarioFunc.Parameters.UsrCad_SalF)
		cmd.Parameters.Append(_SalarioFunc.Parameters.DataCad_SalF)
		cmd.Parameters.Append(_SalarioFunc.Parameters.UsrAlt_SalF)
		cmd.Parameters.Append(_SalarioFunc.Parameters.DataAlt_SalF)
	End Sub

	''' <summary>
	''' The two-column key that the base class and GetWherePrimaryKey work from; it must list the
	''' same columns in the same order as LoadByPrimaryKey and GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.CodPes_SalF, ColumnNames.Num_SalF}
	End Function

	''' <summary>
	''' Positions the cursor by zero-based index from the first row. For example, Index 3 does four
	''' steps: Rewind, then three MoveNext calls, which lands on the fourth row. An Index of 0 or
	''' below goes to the first row. An Index of RowCount or above steps to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' With RowCount 5 and Index 9, Rewind is followed by MoveNext for RecNo 0 to 3, four moves
		' that land on row 5. With RowCount 0 and Index 0 this branch is taken and the loop runs
		' zero times, so only Rewind happens.
		If Index >= RowCount Then
			Rewind()
			For RecNo As Integer = 0 To (RowCount - 2)
				MoveNext()
			Next
		ElseIf Index <= 0 Then
			Rewind()
		Else
			Rewind()
			' Index 2 runs RecNo 0 and 1, two moves from the first row, landing on the third row.
			For RecNo As Integer = 0 To (Index - 1)
				MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' Created once and passed to Query.SetJoins at creation, so joins added through this proxy are
	''' the ones the query uses.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Called before AddNew, Insert and Alter act; the bare Throw rethrows the original exception
	''' with its stack intact.
	''' </summary>
	Private Sub ValidaDados(ByVal objSalarioFuncInfo As SalarioFuncInfo)

		Try

			ValidaDadosNotNull(objSalarioFuncInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal CodPes_SalF As Integer, ByVal Num_SalF As Integer)


	End Sub

	''' <summary>
	''' Collects the name of each missing required column followed by a comma and throws one
	''' ExceptionValoresInvalidos listing all of them. For example, an info object with Moeda_SalF
	''' and UsrCad_SalF both Nothing produces "Moeda_SalF,UsrCad_SalF,".
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objSalarioFuncInfo As SalarioFuncInfo)

		Dim ColumnsNames As String = ""

		Try

			If objSalarioFuncInfo.Moeda_SalF Is Nothing Then
				ColumnsNames += "Moeda_SalF,"
			End If

			If objSalarioFuncInfo.UsrCad_SalF Is Nothing Then
				ColumnsNames += "UsrCad_SalF,"
			End If

			If objSalarioFuncInfo.DataCad_SalF = "#12:00:00 AM#" Then
				ColumnsNames += "DataCad_SalF,"
			End If

			' Throws only when at least one column name was collected; otherwise validation passes
			' silently.
			If ColumnsNames <> "" Then
				Throw New ExceptionValoresInvalidos("", ColumnsNames)
			End If

		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Validates first and then chooses the row to fill. With an empty set it appends a row.
	''' Otherwise FindByPrimaryKey positions on a row with the same keys, and a new row is appended
	''' only when that search ends at EOF. With an existing match, the values below overwrite that
	''' row instead of adding a duplicate.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objSalarioFuncInfo As SalarioFuncInfo)
		Try
			ValidaDados(objSalarioFuncInfo)

			If RowCount = 0 Then
				MyBase.AddNew()
			Else
				FindByPrimaryKey(objSalarioFuncInfo)
				If (DefaultView.EOF) Then
					MyBase.AddNew()
				End If
			End If


			' Keys are written first so the row carries its identity before the remaining columns
			' are set.
			Me.CodPes_SalF = objSalarioFuncInfo.CodPes_SalF
			Me.Num_SalF = objSalarioFuncInfo.Num_SalF

			' When the info object has this column null, the row's column is set to null instead
			' of copying the info object's default value.
			If objSalarioFuncInfo.IsColumnNull(objSalarioFuncInfo.ColumnNames.NumCapRH_SalF) Then
				Me.SetColumnNull(objSalarioFuncInfo.ColumnNames.NumCapRH_SalF)
			Else
				Me.NumCapRH_SalF = objSalarioFuncInfo.NumCapRH_SalF
			End If
			' These four columns are copied unconditionally; ValidaDados has already required
			' Moeda_SalF, UsrCad_SalF and DataCad_SalF.
			Me.Renda_SalF = objSalarioFuncInfo.Renda_SalF
			Me.Moeda_SalF = objSalarioFuncInfo.Moeda_SalF
			Me.UsrCad_SalF = objSalarioFuncInfo.UsrCad_SalF
			Me.DataCad_SalF = objSalarioFuncInfo.DataCad_SalF
			If objSalarioFuncInfo.IsColumnNull(objSalarioFuncInfo.ColumnNames.UsrAlt_SalF) Then
				Me.SetColumnNull(objSalarioFuncInfo.ColumnNames.UsrAlt_SalF)
			Else
				Me.UsrAlt_SalF = objSalarioFuncInfo.UsrAlt_SalF
			End If
			If objSalarioFuncInfo.IsColumnNull(objSalarioFuncInfo.ColumnNames.DataAlt_SalF) Then
				Me.SetColumnNull(objSalarioFuncInfo.ColumnNames.DataAlt_SalF)
			Else
				Me.DataAlt_SalF = objSalarioFuncInfo.DataAlt_SalF
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' A validation failure throws before anything reaches MyBase.Insert.
	''' </summary>
	Public Sub Insert(ByVal objSalarioFuncInfo As SalarioFuncInfo)

		Try

			ValidaDados(objSalarioFuncInfo)
			MyBase.Insert(objSalarioFuncInfo)


		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Same order as Insert: validate, then hand the info object to MyBase.Alter.
	''' </summary>
	Public Sub Alter(ByVal objSalarioFuncInfo As SalarioFuncInfo)

		Try

			ValidaDados(objSalarioFuncInfo)
			MyBase.Alter(objSalarioFuncInfo)


		Catch ex As Exception
			Throw
		End Try

	End Sub


	''' <summary>
	''' Builds an info object holding only the two keys and forwards it to the other overload, so
	''' both overloads run the same delete path.
	''' </summary>
	Public Sub Delete(ByVal CodPes_SalF As Integer, ByVal Num_SalF As Integer)


		Try

			ValidaDELETE(CodPes_SalF, Num_SalF)

			Dim toDelete As New SalarioFuncInfo()

			toDelete.CodPes_SalF = CodPes_SalF
			toDelete.Num_SalF = Num_SalF

			Delete(toDelete)


		Catch ex As Exception
			Throw
		End Try


	End Sub

	''' <summary>
	''' Deletes through the base class. When rows are loaded, it then saves the position and filter,
	''' finds the matching row in the local view, deletes and accepts it so the loaded set no longer
	''' shows it, and restores the position and filter. If nothing matches, only the save and
	''' restore happen.
	''' </summary>
	Public Sub Delete(ByVal objSalarioFuncInfo As SalarioFuncInfo)

		Dim objSalarioFunc As New SalarioFunc()

		Try

			ValidaDELETE(objSalarioFuncInfo.CodPes_SalF, objSalarioFuncInfo.Num_SalF)

			MyBase.Delete(objSalarioFuncInfo)

			If RowCount <> 0 Then
				ArmazenarPosicaoEFiltro()
				' A fresh info object carrying only the keys is used for the search, so no other
				' column affects which row is found.
				Dim SalarioFuncTemp As SalarioFuncInfo = New SalarioFuncInfo()
				SalarioFuncTemp.CodPes_SalF = objSalarioFuncInfo.CodPes_SalF
				SalarioFuncTemp.Num_SalF = objSalarioFuncInfo.Num_SalF
				FindByPrimaryKey(SalarioFuncTemp)

				If Not (DefaultView.EOF) Then
					' adAffectCurrent limits both the delete and AcceptChanges to the row that
					' FindByPrimaryKey positioned on.
					DefaultView.Delete(AffectEnum.adAffectCurrent)
					AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' Pairs with ArmazenarPosicaoEFiltro; both sit inside the RowCount check, so one
				' is never called without the other.
				RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Returns an empty SalarioFuncInfo when EOF or BOF is true, which means there is no current
	''' row. Otherwise it copies the current row.
	''' </summary>
	Public Function GetInfoData() As SalarioFuncInfo

		' Created before the EOF and BOF test, so the empty case still returns an object rather
		' than Nothing.
		Dim obj As New SalarioFuncInfo()

		If DefaultView.EOF = False AndAlso DefaultView.BOF = False Then

			obj.CodPes_SalF = Me.CodPes_SalF
			obj.Num_SalF = Me.Num_SalF
			' The three nullable columns are copied only when not null, leaving the info object's
			' own unset value otherwise. These checks use literal column names rather than
			' ColumnNames, so both must be changed together.
			If Not Me.IsColumnNull("NumCapRH_SalF") Then
				obj.NumCapRH_SalF = Me.NumCapRH_SalF
			End If
			obj.Renda_SalF = Me.Renda_SalF
			obj.Moeda_SalF = Me.Moeda_SalF
			obj.UsrCad_SalF = Me.UsrCad_SalF
			obj.DataCad_SalF = Me.DataCad_SalF
			If Not Me.IsColumnNull("UsrAlt_SalF") Then
				obj.UsrAlt_SalF = Me.UsrAlt_SalF
			End If
			If Not Me.IsColumnNull("DataAlt_SalF") Then
				obj.DataAlt_SalF = Me.DataAlt_SalF
			End If
		End If

		Return obj

	End Function

	''' <summary>
	''' Each property returns a parameter built by CriaADODBAParameter on every read, named with "@"
	''' plus the column name. GetInsertCommand and AddJoinCondition strip the "@" to obtain the
	''' column, so the text after "@" must equal the column name. Sizes are 0 for integers and dates
	''' and 5 or 8 for text.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property CodPes_SalF As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPes_SalF", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Num_SalF As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_SalF", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumCapRH_SalF As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_SalF", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Renda_SalF As Parameter
			Get
				' The only parameter built with DataTypeEnum rather than SqlDbType, and the only
				' one given two numbers, 18 and 6.
				Return UAUADODBUtil.CriaADODBAParameter("@Renda_SalF", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		Public Shared ReadOnly Property Moeda_SalF As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Moeda_SalF", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property UsrCad_SalF As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_SalF", SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property DataCad_SalF As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_SalF", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property UsrAlt_SalF As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_SalF", SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property DataAlt_SalF As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_SalF", SqlDbType.DateTime, 0)
			End Get
		End Property
	End Class

#Region "Join Clause"
	''' <summary>
	''' Wraps a JoinParameter. Its column properties return a JoinCondition for this table, reusing
	''' one that JoinConditions already holds for that column name.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Created once per JoinClause and bound to the same JoinParameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

#Region "JoinParameter TearOff's"
		''' <summary>
		''' Each property looks up the column name in JoinConditions and creates a new equality
		''' condition tagged "SalarioFunc" only when the name is absent. Repeated reads therefore
		''' add no duplicates, unlike the where tear-off.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub


			Public ReadOnly Property CodPes_SalF() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPes_SalF) Then
						condicao = Me._clause.JoinConditions(ColumnNames.CodPes_SalF)
					Else
						condicao = New JoinCondition(ColumnNames.CodPes_SalF, Parameters.CodPes_SalF, "", WhereParameter.Operand.Equal, False, Nothing, "SalarioFunc")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Num_SalF() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_SalF) Then
						condicao = Me._clause.JoinConditions(ColumnNames.Num_SalF)
					Else
						condicao = New JoinCondition(ColumnNames.Num_SalF, Parameters.Num_SalF, "", WhereParameter.Operand.Equal, False, Nothing, "SalarioFunc")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property NumCapRH_SalF() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_SalF) Then
						condicao = Me._clause.JoinConditions(ColumnNames.NumCapRH_SalF)
					Else
						condicao = New JoinCondition(ColumnNames.NumCapRH_SalF, Parameters.NumCapRH_SalF, "", WhereParameter.Operand.Equal, False, Nothing, "SalarioFunc")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Renda_SalF() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Renda_SalF) Then
						condicao = Me._clause.JoinConditions(ColumnNames.Renda_SalF)
					Else
						condicao = New JoinCondition(ColumnNames.Renda_SalF, Parameters.Renda_SalF, "", WhereParameter.Operand.Equal, False, Nothing, "SalarioFunc")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Moeda_SalF() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Moeda_SalF) Then
						condicao = Me._clause.JoinConditions(ColumnNames.Moeda_SalF)
					Else
						condicao = New JoinCondition(ColumnNames.Moeda_SalF, Parameters.Moeda_SalF, "", WhereParameter.Operand.Equal, False, Nothing, "SalarioFunc")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property UsrCad_SalF() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_SalF) Then
						condicao = Me._clause.JoinConditions(ColumnNames.UsrCad_SalF)
					Else
						condicao = New JoinCondition(ColumnNames.UsrCad_SalF, Parameters.UsrCad_SalF, "", WhereParameter.Operand.Equal, False, Nothing, "SalarioFunc")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property DataCad_SalF() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_SalF) Then
						condicao = Me._clause.JoinConditions(ColumnNames.DataCad_SalF)
					Else
						condicao = New JoinCondition(ColumnNames.DataCad_SalF, Parameters.DataCad_SalF, "", WhereParameter.Operand.Equal, False, Nothing, "SalarioFunc")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property UsrAlt_SalF() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_SalF) Then
						condicao = Me._clause.JoinConditions(ColumnNames.UsrAlt_SalF)
					Else
						condicao = New JoinCondition(ColumnNames.UsrAlt_SalF, Parameters.UsrAlt_SalF, "", WhereParameter.Operand.Equal, False, Nothing, "SalarioFunc")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property DataAlt_SalF() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_SalF) Then
						condicao = Me._clause.JoinConditions(ColumnNames.DataAlt_SalF)
					Else
						condicao = New JoinCondition(ColumnNames.DataAlt_SalF, Parameters.DataAlt_SalF, "", WhereParameter.Operand.Equal, False, Nothing, "SalarioFunc")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property


			Private _clause As JoinParameter
		End Class
#End Region

		''' <summary>
		''' Forwards to the JoinParameter, which keeps the list of result columns taken from the
		''' joined table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the condition dictionary and the cached slots together, so the cached properties
		''' cannot return conditions that are no longer in the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_CodPes_SalF_J = Nothing
			_Num_SalF_J = Nothing
			_NumCapRH_SalF_J = Nothing
			_Renda_SalF_J = Nothing
			_Moeda_SalF_J = Nothing
			_UsrCad_SalF_J = Nothing
			_DataCad_SalF_J = Nothing
			_UsrAlt_SalF_J = Nothing
			_DataAlt_SalF_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim ColumName As String

			If (FromJoinClause Is Nothing) Then
				ColumName = ColumnParameter.Name.Replace("@", "")
			Else
				ColumName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey(ColumName) Then
				Return _joinparameter.JoinConditions(ColumName)
			End If

			Dim newColumn As New JoinCondition(ColumName, ColumnParameter, "", Operand, False, Nothing, Nothing)
			_joinparameter.AddJoinCondition(newColumn)

			Return newColumn
		End Function

		''' <summary>
		''' Cached after the first read; ClearJoinConditions resets it along with the dictionary.
		''' </summary>
		Public ReadOnly Property CodPes_SalF() As JoinCondition
			Get
				If _CodPes_SalF_J Is Nothing Then
					_CodPes_SalF_J = TearOff.CodPes_SalF
				End If
				Return _CodPes_SalF_J
			End Get
		End Property

		Public ReadOnly Property Num_SalF() As JoinCondition
			Get
				If _Num_SalF_J Is Nothing Then
					_Num_SalF_J = TearOff.Num_SalF
				End If
				Return _Num_SalF_J
			End Get
		End Property

		Public ReadOnly Property NumCapRH_SalF() As JoinCondition
			Get
				If _NumCapRH_SalF_J Is Nothing Then
					_NumCapRH_SalF_J = TearOff.NumCapRH_SalF
				End If
				Return _NumCapRH_SalF_J
			End Get
		End Property

		Public ReadOnly Property Renda_SalF() As JoinCondition
			Get
				If _Renda_SalF_J Is Nothing Then
					_Renda_SalF_J = TearOff.Renda_SalF
				End If
				Return _Renda_SalF_J
			End Get
		End Property

		Public ReadOnly Property Moeda_SalF() As JoinCondition
			Get
				If _Moeda_SalF_J Is Nothing Then
					_Moeda_SalF_J = TearOff.Moeda_SalF
				End If
				Return _Moeda_SalF_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_SalF() As JoinCondition
			Get
				If _UsrCad_SalF_J Is Nothing Then
					_UsrCad_SalF_J = TearOff.UsrCad_SalF
				End If
				Return _UsrCad_SalF_J
			End Get
		End Property

		Public ReadOnly Property DataCad_SalF() As JoinCondition
			Get
				If _DataCad_SalF_J Is Nothing Then
					_DataCad_SalF_J = TearOff.DataCad_SalF
				End If
				Return _DataCad_SalF_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_SalF() As JoinCondition
			Get
				If _UsrAlt_SalF_J Is Nothing Then
					_UsrAlt_SalF_J = TearOff.UsrAlt_SalF
				End If
				Return _UsrAlt_SalF_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_SalF() As JoinCondition
			Get
				If _DataAlt_SalF_J Is Nothing Then
					_DataAlt_SalF_J = TearOff.DataAlt_SalF
				End If
				Return _DataAlt_SalF_J
			End Get
		End Property


		''' <summary>
		''' Cache slots for the join properties, cleared only by ClearJoinConditions.
		''' </summary>
		Private _CodPes_SalF_J As JoinCondition = Nothing
		Private _Num_SalF_J As JoinCondition = Nothing
		Private _NumCapRH_SalF_J As JoinCondition = Nothing
		Private _Renda_SalF_J As JoinCondition = Nothing
		Private _Moeda_SalF_J As JoinCondition = Nothing
		Private _UsrCad_SalF_J As JoinCondition = Nothing
		Private _DataCad_SalF_J As JoinCondition = Nothing
		Private _UsrAlt_SalF_J As JoinCondition = Nothing
		Private _DataAlt_SalF_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter = Nothing
		Private _tearOff As TearOffJoinParameter
	End Class
#End Region

	''' <summary>
	''' Indexer by alias that returns a new JoinClause on each lookup, or Nothing when the alias is
	''' not present. Cached conditions in one wrapper therefore do not carry over to the next
	''' lookup, though the JoinParameter's dictionary does.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public Shadows ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class


	''' <summary>
	''' Column name constants used by every accessor, where parameter, aggregate and join in this
	''' class; each must match the database column and the text after "@" in Parameters.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames

		Public Const CodPes_SalF As String = "CodPes_SalF"
		Public Const Num_SalF As String = "Num_SalF"
		Public Const NumCapRH_SalF As String = "NumCapRH_SalF"
		Public Const Renda_SalF As String = "Renda_SalF"
		Public Const Moeda_SalF As String = "Moeda_SalF"
		Public Const UsrCad_SalF As String = "UsrCad_SalF"
		Public Const DataCad_SalF As String = "DataCad_SalF"
		Public Const UsrAlt_SalF As String = "UsrAlt_SalF"
		Public Const DataAlt_SalF As String = "DataAlt_SalF"

	End Class

	''' <summary>
	''' COM-visible mirror of ColumnNames, returned by ColumnNamesCOM; each property returns the
	''' matching constant.
	''' </summary>
	<ComClass()> _
	Public Class SalarioFuncColumnNames

		Public ReadOnly Property CodPes_SalF() As String
			Get
				Return ColumnNames.CodPes_SalF
			End Get
		End Property
		Public ReadOnly Property Num_SalF() As String
			Get
				Return ColumnNames.Num_SalF
			End Get
		End Property
		Public ReadOnly Property NumCapRH_SalF() As String
			Get
				Return ColumnNames.NumCapRH_SalF
			End Get
		End Property
		Public ReadOnly Property Renda_SalF() As String
			Get
				Return ColumnNames.Renda_SalF
			End Get
		End Property
		Public ReadOnly Property Moeda_SalF() As String
			Get
				Return ColumnNames.Moeda_SalF
			End Get
		End Property
		Public ReadOnly Property UsrCad_SalF() As String
			Get
				Return ColumnNames.UsrCad_SalF
			End Get
		End Property
		Public ReadOnly Property DataCad_SalF() As String
			Get
				Return ColumnNames.DataCad_SalF
			End Get
		End Property
		Public ReadOnly Property UsrAlt_SalF() As String
			Get
				Return ColumnNames.UsrAlt_SalF
			End Get
		End Property
		Public ReadOnly Property DataAlt_SalF() As String
			Get
				Return ColumnNames.DataAlt_SalF
			End Get
		End Property

	End Class

#Region "Private Methods"
	''' <summary>
	''' Plain holder with one Field reference per column, reached only through the private fields
	''' member of the outer class.
	''' </summary>
	Private Class MyFields

		Public Property CodPes_SalF() As Field
			Get
				Return _CodPes_SalF
			End Get

			Set
				_CodPes_SalF = Value
			End Set
		End Property
		Public Property Num_SalF() As Field
			Get
				Return _Num_SalF
			End Get

			Set
				_Num_SalF = Value
			End Set
		End Property
		Public Property NumCapRH_SalF() As Field
			Get
				Return _NumCapRH_SalF
			End Get

			Set
				_NumCapRH_SalF = Value
			End Set
		End Property
		Public Property Renda_SalF() As Field
			Get
				Return _Renda_SalF
			End Get

			Set
				_Renda_SalF = Value
			End Set
		End Property
		Public Property Moeda_SalF() As Field
			Get
				Return _Moeda_SalF
			End Get

			Set
				_Moeda_SalF = Value
			End Set
		End Property
		Public Property UsrCad_SalF() As Field
			Get
				Return _UsrCad_SalF
			End Get

			Set
				_UsrCad_SalF = Value
			End Set
		End Property
		Public Property DataCad_SalF() As Field
			Get
				Return _DataCad_SalF
			End Get

			Set
				_DataCad_SalF = Value
			End Set
		End Property
		Public Property UsrAlt_SalF() As Field
			Get
				Return _UsrAlt_SalF
			End Get

			Set
				_UsrAlt_SalF = Value
			End Set
		End Property
		Public Property DataAlt_SalF() As Field
			Get
				Return _DataAlt_SalF
			End Get

			Set
				_DataAlt_SalF = Value
			End Set
		End Property
		Private _CodPes_SalF As Field
		Private _Num_SalF As Field
		Private _NumCapRH_SalF As Field
		Private _Renda_SalF As Field
		Private _Moeda_SalF As Field
		Private _UsrCad_SalF As Field
		Private _DataCad_SalF As Field
		Private _UsrAlt_SalF As Field
		Private _DataAlt_SalF As Field

	End Class
#End Region

End Class
