' Maps the Ocorrencia table onto a SqlClientEntity. Typed and string-form properties read and
' write the current row's columns through base-class field accessors. Nested clause classes let
' callers build where, aggregate and join conditions on the entity's shared Query object. Insert
' and update commands are text commands with one parameter per column, and the delete command uses
' only Num_oco. The methods that take an OcorrenciaInfo (AddNew, Insert, Alter, Delete) validate
' required values first, then call base-class operations and keep the loaded rows in step, while
' GetInfoData copies the current row back out. The nested Parameters, ColumnNames and MyFields
' classes supply the names, parameter types and cached Field slots that all of these share.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Encapsulates the 'Ocorrencia' table
''' </summary>
Public MustInherit Class _Ocorrencia
	Inherits SqlClientEntity

	''' <summary>
	''' Initializes a new instance of the <see cref="_Ocorrencia"/> class.
	''' </summary>
	Public Sub New()
		MyBase.New()
		' QuerySource holds the table name used by LoadAll, LoadByPrimaryKey, the INSERT and
		' DELETE text, and every where parameter built below. It is set here so it is in place
		' before any of them runs.
		Me.QuerySource = "Ocorrencia"
	End Sub

	''' <summary>
	''' Adds a new record to the Ocorrencia table.
	''' </summary>
	Public Overrides Sub AddNew()
		' This only forwards to the base class. The AddNew overload taking an OcorrenciaInfo,
		' further down, calls MyBase.AddNew itself rather than going through this override.
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads all of the records in the database, and sets the currentRow to the first row
	''' </summary>
	Public Function LoadAll() As Boolean

		' The statement has no placeholders, so Nothing is passed to LoadFromSql instead of a
		' parameter list.
		Dim parameters As ListDictionary = Nothing

		' The command text becomes "SELECT * FROM Ocorrencia", and the Boolean returned is
		' whatever LoadFromSql reports.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads a single row of via the primary key
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_oco As Integer) As Boolean

		' The list ends up with a single entry, keyed by a Num_oco Parameter object, whose value
		' is the requested key.
		Dim parameters As ListDictionary = New ListDictionary
		Dim wherePrimaryKey As String = ""

		parameters.Add(_Ocorrencia.Parameters.Num_oco, Num_oco)

		' CriaDeclaracaoParametros turns the parameter list into a text prefix that is placed
		' ahead of the SELECT in the same command.
		Dim sqlDeclararParametros As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' Here wherePrimaryKey is still the empty string, so sql ends with "WHERE ". The key
		' condition is appended only in the LoadFromSql call below.
		Dim sql As String = sqlDeclararParametros + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
		' The base class supplies the key condition text that completes the WHERE clause.
		wherePrimaryKey = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql + wherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' The getter hands COM callers an object whose properties expose the column-name constants.
	''' </summary>
	Public Function ColumnNamesCOM() As OcorrenciaColumnNames

		' A Static local in an instance method is kept per instance. Each entity therefore creates
		' its OcorrenciaColumnNames on the first call and returns that same object afterwards.
		Static objColumnNamesCOM As OcorrenciaColumnNames

		If objColumnNamesCOM Is Nothing Then

			objColumnNamesCOM = New OcorrenciaColumnNames
			Return objColumnNamesCOM

		Else
			Return objColumnNamesCOM
		End If

	End Function

	''' <summary>
	''' Maps to Ocorrencia.Num_oco
	''' </summary>
	Public Overridable Property Num_oco() As Integer
		Get
			' Each typed property passes GetField this entity's cached Field slot for the column
			' together with the column name. The typed Get or Set call then reads or writes the
			' current row through the result.
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_oco, _Ocorrencia.ColumnNames.Num_oco))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_oco, _Ocorrencia.ColumnNames.Num_oco), value)
		End Set
	End Property

	''' <summary>
	''' Maps to Ocorrencia.Descr_oco
	''' </summary>
	Public Overridable Property Descr_oco() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Descr_oco, _Ocorrencia.ColumnNames.Descr_oco))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Descr_oco, _Ocorrencia.ColumnNames.Descr_oco), value)
		End Set
	End Property

	''' <summary>
	''' Maps to Ocorrencia.CodCateg_oco
	''' </summary>
	Public Overridable Property CodCateg_oco() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodCateg_oco, _Ocorrencia.ColumnNames.CodCateg_oco))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CodCateg_oco, _Ocorrencia.ColumnNames.CodCateg_oco), value)
		End Set
	End Property

	''' <summary>
	''' Maps to Ocorrencia.UsrCad_oco
	''' </summary>
	Public Overridable Property UsrCad_oco() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_oco, _Ocorrencia.ColumnNames.UsrCad_oco))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_oco, _Ocorrencia.ColumnNames.UsrCad_oco), value)
		End Set
	End Property

	''' <summary>
	''' Maps to Ocorrencia.DataCad_oco
	''' </summary>
	Public Overridable Property DataCad_oco() As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_oco, _Ocorrencia.ColumnNames.DataCad_oco))
		End Get
		Set(ByVal value As Date)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_oco, _Ocorrencia.ColumnNames.DataCad_oco), value)
		End Set
	End Property

	''' <summary>
	''' Maps to Ocorrencia.AtInat_oco
	''' </summary>
	Public Overridable Property AtInat_oco() As Byte
		Get
			' AtInat_oco is read as a Byte, which matches the TinyInt parameter declared for it in
			' Parameters.
			Return MyBase.GetByte(MyBase.GetField(Me.fields.AtInat_oco, _Ocorrencia.ColumnNames.AtInat_oco))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.AtInat_oco, _Ocorrencia.ColumnNames.AtInat_oco), value)
		End Set
	End Property

	''' <summary>
	''' Maps to Ocorrencia.Num_oco
	''' </summary>
	Public Overridable Property s_Num_oco() As String
		Get
			' The s_ properties are string views of the columns. A null column reads as
			' String.Empty. For example, after s_Num_oco = "" the column is null, while s_Num_oco
			' = "42" goes through SetIntegerAsString and then the typed Num_oco setter.
			If Me.IsColumnNull(_Ocorrencia.ColumnNames.Num_oco) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_oco, _Ocorrencia.ColumnNames.Num_oco))
			End If
		End Get
		Set(ByVal value As String)
			' VB's string = treats Nothing as equal to String.Empty, so assigning Nothing also
			' sets the column to null rather than passing Nothing on to the converter.
			If String.Empty = value Then
				MyBase.SetColumnNull(_Ocorrencia.ColumnNames.Num_oco)
			Else
				' The converted value is written through the typed property, not through a base
				' setter, so any override of Num_oco in a derived class also applies to string
				' assignments.
				Me.Num_oco = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to Ocorrencia.Descr_oco
	''' </summary>
	Public Overridable Property s_Descr_oco() As String
		Get
			If Me.IsColumnNull(_Ocorrencia.ColumnNames.Descr_oco) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descr_oco, _Ocorrencia.ColumnNames.Descr_oco))
			End If
		End Get
		Set(ByVal value As String)
			' An empty string is stored as a null, not as an empty value, so a column can never
			' hold "" through this property.
			If String.Empty = value Then
				MyBase.SetColumnNull(_Ocorrencia.ColumnNames.Descr_oco)
			Else
				Me.Descr_oco = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to Ocorrencia.CodCateg_oco
	''' </summary>
	Public Overridable Property s_CodCateg_oco() As String
		Get
			If Me.IsColumnNull(_Ocorrencia.ColumnNames.CodCateg_oco) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodCateg_oco, _Ocorrencia.ColumnNames.CodCateg_oco))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_Ocorrencia.ColumnNames.CodCateg_oco)
			Else
				Me.CodCateg_oco = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to Ocorrencia.UsrCad_oco
	''' </summary>
	Public Overridable Property s_UsrCad_oco() As String
		Get
			If Me.IsColumnNull(_Ocorrencia.ColumnNames.UsrCad_oco) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_oco, _Ocorrencia.ColumnNames.UsrCad_oco))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_Ocorrencia.ColumnNames.UsrCad_oco)
			Else
				Me.UsrCad_oco = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to Ocorrencia.DataCad_oco
	''' </summary>
	Public Overridable Property s_DataCad_oco() As String
		Get
			If Me.IsColumnNull(_Ocorrencia.ColumnNames.DataCad_oco) Then
				Return String.Empty
			Else
				' The date is converted to text by the base class; a null column never reaches
				' that conversion because of the check above.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_oco, _Ocorrencia.ColumnNames.DataCad_oco))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_Ocorrencia.ColumnNames.DataCad_oco)
			Else
				Me.DataCad_oco = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to Ocorrencia.AtInat_oco
	''' </summary>
	Public Overridable Property s_AtInat_oco() As String
		Get
			If Me.IsColumnNull(_Ocorrencia.ColumnNames.AtInat_oco) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.AtInat_oco, _Ocorrencia.ColumnNames.AtInat_oco))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_Ocorrencia.ColumnNames.AtInat_oco)
			Else
				' Non-empty text goes through SetByteAsString before reaching the Byte property.
				Me.AtInat_oco = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' ComClass exposes the column names to COM callers as instance properties, because the
	''' ColumnNames class holding the constants is marked ComVisible(False).
	''' </summary>
	<ComClass()>
	Public Class OcorrenciaColumnNames

		Public ReadOnly Property Num_oco() As String
			Get
				Return _Ocorrencia.ColumnNames.Num_oco
			End Get
		End Property

		Public ReadOnly Property Descr_oco() As String
			Get
				Return _Ocorrencia.ColumnNames.Descr_oco
			End Get
		End Property

		Public ReadOnly Property CodCateg_oco() As String
			Get
				Return _Ocorrencia.ColumnNames.CodCateg_oco
			End Get
		End Property

		Public ReadOnly Property UsrCad_oco() As String
			Get
				Return _Ocorrencia.ColumnNames.UsrCad_oco
			End Get
		End Property

		Public ReadOnly Property DataCad_oco() As String
			Get
				Return _Ocorrencia.ColumnNames.DataCad_oco
			End Get
		End Property

		Public ReadOnly Property AtInat_oco() As String
			Get
				Return _Ocorrencia.ColumnNames.AtInat_oco
			End Get
		End Property

	End Class

	<ComVisible(False)>
	Public Class ColumnNames

		''' <summary>
		''' These constants are the single source of column names for the properties, the primary
		''' key and the where parameters. Parameters uses the same names with an @ prefix, which
		''' GetInsertCommand strips off again to get column names.
		''' </summary>
		Public Const Num_oco As String = "Num_oco"
		Public Const Descr_oco As String = "Descr_oco"
		Public Const CodCateg_oco As String = "CodCateg_oco"
		Public Const UsrCad_oco As String = "UsrCad_oco"
		Public Const DataCad_oco As String = "DataCad_oco"
		Public Const AtInat_oco As String = "AtInat_oco"

	End Class

	''' <summary>
	''' MyFields holds one Field slot per column, and each property passes its slot to GetField.
	''' </summary>
	Private Class MyFields

		Public Property Num_oco() As Field

		Public Property Descr_oco() As Field

		Public Property CodCateg_oco() As Field

		Public Property UsrCad_oco() As Field

		Public Property DataCad_oco() As Field

		Public Property AtInat_oco() As Field

	End Class

	''' <summary>
	''' The slots object is created with the entity, so every property getter has a MyFields
	''' instance to pass to GetField.
	''' </summary>
	Private fields As MyFields = New MyFields

	''' <summary>
	''' Provides access to the where columns.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

		''' <summary>
		''' Initializes a new instance of the <see cref="WhereClause"/> class.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			' The entity is the owner whose Query receives every where parameter built through
			' this clause.
			Me._entity = entity
		End Sub

		<ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Each TearOff getter builds a new Equal WhereParameter and registers it with the
			''' entity's Query under QuerySource. Reading the same TearOff property twice therefore
			''' registers two separate conditions.
			''' </summary>
			Public ReadOnly Property Num_oco() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_oco, Parameters.Num_oco, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_oco() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_oco, Parameters.Descr_oco, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCateg_oco() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCateg_oco, Parameters.CodCateg_oco, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_oco() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_oco, Parameters.UsrCad_oco, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_oco() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_oco, Parameters.DataCad_oco, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_oco() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_oco, Parameters.AtInat_oco, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause As WhereClause
		End Class

		<ComVisible(False)>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' The tear-off is created on first use and then reused by every column property of
				' this WhereClause.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' The plain properties keep the first TearOff result. Repeated reads return that same
		''' parameter and register nothing more until WhereClauseReset clears the cache.
		''' </summary>
		Public ReadOnly Property Num_oco() As WhereParameter
			Get
				If _Num_oco_W Is Nothing Then
					_Num_oco_W = TearOff.Num_oco
				End If
				Return _Num_oco_W
			End Get
		End Property

		Public ReadOnly Property Descr_oco() As WhereParameter
			Get
				If _Descr_oco_W Is Nothing Then
					_Descr_oco_W = TearOff.Descr_oco
				End If
				Return _Descr_oco_W
			End Get
		End Property

		Public ReadOnly Property CodCateg_oco() As WhereParameter
			Get
				If _CodCateg_oco_W Is Nothing Then
					_CodCateg_oco_W = TearOff.CodCateg_oco
				End If
				Return _CodCateg_oco_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_oco() As WhereParameter
			Get
				If _UsrCad_oco_W Is Nothing Then
					_UsrCad_oco_W = TearOff.UsrCad_oco
				End If
				Return _UsrCad_oco_W
			End Get
		End Property

		Public ReadOnly Property DataCad_oco() As WhereParameter
			Get
				If _DataCad_oco_W Is Nothing Then
					_DataCad_oco_W = TearOff.DataCad_oco
				End If
				Return _DataCad_oco_W
			End Get
		End Property

		Public ReadOnly Property AtInat_oco() As WhereParameter
			Get
				If _AtInat_oco_W Is Nothing Then
					_AtInat_oco_W = TearOff.AtInat_oco
				End If
				Return _AtInat_oco_W
			End Get
		End Property

		Private _Num_oco_W As WhereParameter = Nothing
		Private _Descr_oco_W As WhereParameter = Nothing
		Private _CodCateg_oco_W As WhereParameter = Nothing
		Private _UsrCad_oco_W As WhereParameter = Nothing
		Private _DataCad_oco_W As WhereParameter = Nothing
		Private _AtInat_oco_W As WhereParameter = Nothing

		''' <summary>
		''' Both the cached parameters and the query's where list are cleared together. Clearing
		''' only the cache would leave old conditions in the query, and the next property read would
		''' add a second one for the same column.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_oco_W = Nothing
			_Descr_oco_W = Nothing
			_CodCateg_oco_W = Nothing
			_UsrCad_oco_W = Nothing
			_DataCad_oco_W = Nothing
			_AtInat_oco_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' Provides access to the where clause.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			' The WhereClause is created lazily, once per entity, so its cached parameters last
			' across calls until they are reset.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	Private _whereClause As WhereClause = Nothing

	''' <summary>
	''' Provides access to the aggregate clause.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause

		''' <summary>
		''' Initializes a new instance of the <see cref="AggregateClause"/> class.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' As with where parameters, each TearOff read creates a new AggregateParameter and
			''' adds it to the query's aggregate list.
			''' </summary>
			Public ReadOnly Property Num_oco() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_oco, Parameters.Num_oco)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_oco() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_oco, Parameters.Descr_oco)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCateg_oco() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCateg_oco, Parameters.CodCateg_oco)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_oco() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_oco, Parameters.UsrCad_oco)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_oco() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_oco, Parameters.DataCad_oco)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_oco() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_oco, Parameters.AtInat_oco)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause As AggregateClause
		End Class

		<ComVisible(False)>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter

		''' <summary>
		''' This caches the first aggregate parameter for the column, so repeated reads add it to
		''' the query only once.
		''' </summary>
		Public ReadOnly Property Num_oco() As AggregateParameter
			Get
				If _Num_oco_W Is Nothing Then
					_Num_oco_W = TearOff.Num_oco
				End If
				Return _Num_oco_W
			End Get
		End Property

		Public ReadOnly Property Descr_oco() As AggregateParameter
			Get
				If _Descr_oco_W Is Nothing Then
					_Descr_oco_W = TearOff.Descr_oco
				End If
				Return _Descr_oco_W
			End Get
		End Property

		Public ReadOnly Property CodCateg_oco() As AggregateParameter
			Get
				If _CodCateg_oco_W Is Nothing Then
					_CodCateg_oco_W = TearOff.CodCateg_oco
				End If
				Return _CodCateg_oco_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_oco() As AggregateParameter
			Get
				If _UsrCad_oco_W Is Nothing Then
					_UsrCad_oco_W = TearOff.UsrCad_oco
				End If
				Return _UsrCad_oco_W
			End Get
		End Property

		Public ReadOnly Property DataCad_oco() As AggregateParameter
			Get
				If _DataCad_oco_W Is Nothing Then
					_DataCad_oco_W = TearOff.DataCad_oco
				End If
				Return _DataCad_oco_W
			End Get
		End Property

		Public ReadOnly Property AtInat_oco() As AggregateParameter
			Get
				If _AtInat_oco_W Is Nothing Then
					_AtInat_oco_W = TearOff.AtInat_oco
				End If
				Return _AtInat_oco_W
			End Get
		End Property

		Private _Num_oco_W As AggregateParameter = Nothing
		Private _Descr_oco_W As AggregateParameter = Nothing
		Private _CodCateg_oco_W As AggregateParameter = Nothing
		Private _UsrCad_oco_W As AggregateParameter = Nothing
		Private _DataCad_oco_W As AggregateParameter = Nothing
		Private _AtInat_oco_W As AggregateParameter = Nothing

		''' <summary>
		''' The cache and the query's aggregate list are cleared together, for the same reason as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Num_oco_W = Nothing
			_Descr_oco_W = Nothing
			_CodCateg_oco_W = Nothing
			_UsrCad_oco_W = Nothing
			_DataCad_oco_W = Nothing
			_AtInat_oco_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' Provides access to the aggregate clause.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			' The AggregateClause is created lazily and kept for the entity's lifetime.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing

	''' <summary>
	''' Provides access to a DynamicQuery object that contains the columns from the table and the table itself.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause

		<ComVisible(False)>
		Public Class TearOffJoinParameter

			''' <summary>
			''' The join tear-off holds the JoinParameter itself, not the JoinClause, so the
			''' conditions it creates live in that parameter's JoinConditions dictionary.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_oco() As JoinCondition
				Get

					' Unlike the where and aggregate tear-offs, join getters first look up an
					' existing condition keyed by column name. Repeated reads therefore return the
					' same condition instead of adding another.
					If Me._clause.JoinConditions.ContainsKey("Num_oco") Then
						Return Me._clause.JoinConditions("Num_oco")
					End If

					' The new condition uses the column name as its key, the Equal operand, and
					' the literal table name "Ocorrencia" rather than QuerySource.
					Dim where As JoinCondition = New JoinCondition("Num_oco", Parameters.Num_oco, "", WhereParameter.Operand.Equal, False, Nothing, "Ocorrencia")
					Me._clause.AddJoinCondition(where)
					Return where

				End Get
			End Property

			Public ReadOnly Property Descr_oco() As JoinCondition
				Get

					If Me._clause.JoinConditions.ContainsKey("Descr_oco") Then
						Return Me._clause.JoinConditions("Descr_oco")
					End If

					Dim where As JoinCondition = New JoinCondition("Descr_oco", Parameters.Descr_oco, "", WhereParameter.Operand.Equal, False, Nothing, "Ocorrencia")
					Me._clause.AddJoinCondition(where)
					Return where

				End Get
			End Property

			Public ReadOnly Property CodCateg_oco() As JoinCondition
				Get

					If Me._clause.JoinConditions.ContainsKey("CodCateg_oco") Then
						Return Me._clause.JoinConditions("CodCateg_oco")
					End If

					Dim where As JoinCondition = New JoinCondition("CodCateg_oco", Parameters.CodCateg_oco, "", WhereParameter.Operand.Equal, False, Nothing, "Ocorrencia")
					Me._clause.AddJoinCondition(where)
					Return where

				End Get
			End Property

			Public ReadOnly Property UsrCad_oco() As JoinCondition
				Get

					If Me._clause.JoinConditions.ContainsKey("UsrCad_oco") Then
						Return Me._clause.JoinConditions("UsrCad_oco")
					End If

					Dim where As JoinCondition = New JoinCondition("UsrCad_oco", Parameters.UsrCad_oco, "", WhereParameter.Operand.Equal, False, Nothing, "Ocorrencia")
					Me._clause.AddJoinCondition(where)
					Return where

				End Get
			End Property

			Public ReadOnly Property DataCad_oco() As JoinCondition
				Get

					If Me._clause.JoinConditions.ContainsKey("DataCad_oco") Then
						Return Me._clause.JoinConditions("DataCad_oco")
					End If

					Dim where As JoinCondition = New JoinCondition("DataCad_oco", Parameters.DataCad_oco, "", WhereParameter.Operand.Equal, False, Nothing, "Ocorrencia")
					Me._clause.AddJoinCondition(where)
					Return where

				End Get
			End Property

			Public ReadOnly Property AtInat_oco() As JoinCondition
				Get

					If Me._clause.JoinConditions.ContainsKey("AtInat_oco") Then
						Return Me._clause.JoinConditions("AtInat_oco")
					End If

					Dim where As JoinCondition = New JoinCondition("AtInat_oco", Parameters.AtInat_oco, "", WhereParameter.Operand.Equal, False, Nothing, "Ocorrencia")
					Me._clause.AddJoinCondition(where)
					Return where

				End Get
			End Property

			Private _clause As JoinParameter
		End Class

		<ComVisible(False)>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off receives the JoinParameter that this JoinClause wraps, so both
					' add to the same set of conditions.
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Result columns are recorded on the JoinParameter, so they persist even though JoinsProxy
		''' hands out a new JoinClause wrapper on each lookup.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' The JoinParameter's dictionary and the cached condition fields are cleared together, so
		''' no cached field keeps returning a condition that is no longer in the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_oco_J = Nothing
			Me._Descr_oco_J = Nothing
			Me._CodCateg_oco_J = Nothing
			Me._UsrCad_oco_J = Nothing
			Me._DataCad_oco_J = Nothing
			Me._AtInat_oco_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
		 ByVal ColumnParameter As Parameter, _
		 Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim param As String

			If FromJoinClause Is Nothing Then
				param = ColumnParameter.Name.Replace("@", "")
			Else
				param = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." + "[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(param) Then
				Return Me._joinparameter.JoinConditions(param)
			End If

			' The table argument is Nothing here, whereas the tear-off conditions pass
			' "Ocorrencia".
			Dim where As JoinCondition = New JoinCondition(param, ColumnParameter, "", Operand, False, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition(where)
			Return where
		End Function

		''' <summary>
		''' This caches the tear-off result, which is itself de-duplicated by key in the
		''' JoinParameter.
		''' </summary>
		Public ReadOnly Property Num_oco() As JoinCondition
			Get
				If _Num_oco_J Is Nothing Then
					_Num_oco_J = TearOff.Num_oco
				End If
				Return _Num_oco_J
			End Get
		End Property

		Public ReadOnly Property Descr_oco() As JoinCondition
			Get
				If _Descr_oco_J Is Nothing Then
					_Descr_oco_J = TearOff.Descr_oco
				End If
				Return _Descr_oco_J
			End Get
		End Property

		Public ReadOnly Property CodCateg_oco() As JoinCondition
			Get
				If _CodCateg_oco_J Is Nothing Then
					_CodCateg_oco_J = TearOff.CodCateg_oco
				End If
				Return _CodCateg_oco_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_oco() As JoinCondition
			Get
				If _UsrCad_oco_J Is Nothing Then
					_UsrCad_oco_J = TearOff.UsrCad_oco
				End If
				Return _UsrCad_oco_J
			End Get
		End Property

		Public ReadOnly Property DataCad_oco() As JoinCondition
			Get
				If _DataCad_oco_J Is Nothing Then
					_DataCad_oco_J = TearOff.DataCad_oco
				End If
				Return _DataCad_oco_J
			End Get
		End Property

		Public ReadOnly Property AtInat_oco() As JoinCondition
			Get
				If _AtInat_oco_J Is Nothing Then
					_AtInat_oco_J = TearOff.AtInat_oco
				End If
				Return _AtInat_oco_J
			End Get
		End Property

		Private _Num_oco_J As JoinCondition = Nothing
		Private _Descr_oco_J As JoinCondition = Nothing
		Private _CodCateg_oco_J As JoinCondition = Nothing
		Private _UsrCad_oco_J As JoinCondition = Nothing
		Private _DataCad_oco_J As JoinCondition = Nothing
		Private _AtInat_oco_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter

	End Class

	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Each lookup wraps the stored JoinParameter in a new JoinClause, so that wrapper's cached
		''' conditions are not kept between lookups, while conditions stored in the JoinParameter
		''' are. An unknown alias returns Nothing rather than throwing.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

	<ComVisible(False)>
	Public Class Parameters

		''' <summary>
		''' Every read calls CriaADODBAParameter again. The VarChar columns carry sizes 50, 30 and
		''' 8, and the Int, DateTime and TinyInt columns pass 0.
		''' </summary>
		Public Shared ReadOnly Property Num_oco() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_oco", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Descr_oco() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_oco", SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property CodCateg_oco() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodCateg_oco", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_oco() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_oco", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_oco() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_oco", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property AtInat_oco() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_oco", SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class

	''' <summary>
	''' Builds the INSERT from the parameters that CreateParameters appends, so the column list and
	''' the placeholders always match in count and order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Create the SET and VALUES portion of the SQL statement
		Dim sqlFields, sqlValues As StringBuilder
		sqlFields = New StringBuilder
		sqlValues = New StringBuilder

		Me.CreateParameters(cmd)

		' For each parameter this appends "[name]," and "?,". ToString(0, Length - 1) then drops
		' the final comma, giving for example "INSERT INTO [Ocorrencia]
		' ([Num_oco],[Descr_oco],[CodCateg_oco],[UsrCad_oco],[DataCad_oco],[AtInat_oco]) VALUES
		' (?,?,?,?,?,?)".
		For Each p As Parameter In cmd.Parameters
			sqlFields.Append("[")
			sqlFields.Append(p.Name.Replace("@", ""))
			sqlFields.Append("],")
			sqlValues.Append("?,")
		Next

		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlFields.ToString(0, sqlFields.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1))

		Return cmd

	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		' The UPDATE text comes from the base class, built from the same six parameters in
		' CreateParameters order.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd

	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' The DELETE command gets only the key parameter; its declaration prefix is built from
		' this one entry.
		cmd.Parameters.Append(_Ocorrencia.Parameters.Num_oco)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The key condition from the base class is appended after the declaration prefix and the
		' DELETE statement.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
		Return cmd

	End Function

	''' <summary>
	''' The append order here fixes the column order of the INSERT. Because "?" placeholders are
	''' positional, values line up with columns only in this order.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(_Ocorrencia.Parameters.Num_oco)
		cmd.Parameters.Append(_Ocorrencia.Parameters.Descr_oco)
		cmd.Parameters.Append(_Ocorrencia.Parameters.CodCateg_oco)
		cmd.Parameters.Append(_Ocorrencia.Parameters.UsrCad_oco)
		cmd.Parameters.Append(_Ocorrencia.Parameters.DataCad_oco)
		cmd.Parameters.Append(_Ocorrencia.Parameters.AtInat_oco)

	End Sub

	''' <summary>
	''' Returns the column names for the primary key fields.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		' New String(0) {} creates an array with exactly one element, for the single key column.
		Dim pks As String() = New String(0) {}
		pks(0) = _Ocorrencia.ColumnNames.Num_oco

		Return pks

	End Function

	''' <summary>
	''' Posiciona no registro especificado
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		Dim i As Integer

		' An index at or past RowCount steps forward RowCount - 1 times from the first
		' row, so every row is visited. For example, RowCount 3 with Index 5 gives two
		' MoveNext calls.
		If Index >= Me.RowCount Then
			Me.Rewind()

			' When RowCount is 0, Index 0 already enters this branch; the loop runs from 0 to -2,
			' so it makes no moves after the Rewind.
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next

			Return
		End If

		' A zero or negative index leaves the cursor on the first row.
		If Index <= 0 Then
			Me.Rewind()
			Return
		End If

		Me.Rewind()

		' Index MoveNext calls from the first row reach zero-based row Index; for example, Index 2
		' with RowCount 5 stops on the third row.
		For i = 0 To Index - 1
			Me.MoveNext()
		Next

	End Sub

	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is created once and registered with the Query at the same moment, so the
			' query and this property always share the same JoinsProxy.
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Validation here consists of the not-null checks. The bare Throw rethrows the original
	''' exception with its stack trace unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objOcorrenciaInfo As OcorrenciaInfo)

		Try

			ValidaDadosNotNull(objOcorrenciaInfo)
			Exit Sub

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal Num_oco As Integer)

	End Sub

	''' <summary>
	''' The names of all missing required fields are gathered into one comma-separated message, and
	''' a single ExceptionValoresInvalidos is thrown. For example, if only Descr_oco and UsrCad_oco
	''' are Nothing, the message is "Descr_oco,UsrCad_oco,". CodCateg_oco and AtInat_oco are not
	''' checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objOcorrenciaInfo As OcorrenciaInfo)

		Dim Msg As String = ""

		Try

			If objOcorrenciaInfo.Descr_oco Is Nothing Then
				Msg += "Descr_oco,"
			End If
			If objOcorrenciaInfo.UsrCad_oco Is Nothing Then
				Msg += "UsrCad_oco,"
			End If
			If objOcorrenciaInfo.DataCad_oco = "#12:00:00 AM#" Then
				Msg += "DataCad_oco,"
			End If

			If Msg <> "" Then
				Throw New ExceptionValoresInvalidos("", Msg)
			End If

			Exit Sub

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validation runs before any row is touched, so invalid input leaves the loaded rows
	''' unchanged. If rows are loaded, FindByPrimaryKey looks for the key: a row that is found is
	''' overwritten in place, and a new row is added only when the search ends at EOF. With no rows
	''' loaded, a new row is always added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objOcorrenciaInfo As OcorrenciaInfo)

		Try

			ValidaDados(objOcorrenciaInfo)

			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objOcorrenciaInfo)

				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If

			Else
				MyBase.AddNew()
			End If

			' The values are written to whichever row is current after the branch above, either
			' the found row or the one just added.
			Me.Num_oco = objOcorrenciaInfo.Num_oco
			Me.Descr_oco = objOcorrenciaInfo.Descr_oco
			' A null CodCateg_oco in the info object becomes a null column here rather than being
			' read through the typed getter.
			If objOcorrenciaInfo.IsColumnNull(objOcorrenciaInfo.ColumnNames.CodCateg_oco) Then
				MyBase.SetColumnNull(objOcorrenciaInfo.ColumnNames.CodCateg_oco)
			Else
				Me.CodCateg_oco = objOcorrenciaInfo.CodCateg_oco
			End If
			Me.UsrCad_oco = objOcorrenciaInfo.UsrCad_oco
			Me.DataCad_oco = objOcorrenciaInfo.DataCad_oco
			Me.AtInat_oco = objOcorrenciaInfo.AtInat_oco

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates first, so the base Insert only ever receives an object that passed the not-null
	''' checks.
	''' </summary>
	Public Sub Insert(ByVal objOcorrenciaInfo As OcorrenciaInfo)

		Try

			ValidaDados(objOcorrenciaInfo)

			MyBase.Insert(objOcorrenciaInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' The same validation runs before the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objOcorrenciaInfo As OcorrenciaInfo)

		Try

			ValidaDados(objOcorrenciaInfo)

			MyBase.Alter(objOcorrenciaInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' The key is wrapped in a new OcorrenciaInfo with only Num_oco set, and the object overload
	''' below does the work.
	''' </summary>
	Public Sub Delete(ByVal Num_oco As Integer)

		Try

			ValidaDELETE(Num_oco)

			Dim objOcorrenciaInfoDELETE As OcorrenciaInfo = New OcorrenciaInfo
			objOcorrenciaInfoDELETE.Num_oco = Num_oco
			Delete(objOcorrenciaInfoDELETE)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Sub Delete(ByVal objOcorrenciaInfo As OcorrenciaInfo)

		Dim objOcorrencia As Ocorrencia = New Ocorrencia

		Try

			ValidaDELETE(objOcorrenciaInfo.Num_oco)

			' The base delete runs first. The code after it only brings the loaded rows into line
			' with that result.
			MyBase.Delete(objOcorrenciaInfo)

			' If rows are loaded, the current position and filter are saved and the row with the
			' same key is looked up. It is removed from the view only when the lookup lands on a
			' row, and then the saved position and filter are restored.
			If MyBase.RowCount <> 0 Then
				MyBase.ArmazenarPosicaoEFiltro()
				Dim objOcorrenciaInfoFind As OcorrenciaInfo = New OcorrenciaInfo
				objOcorrenciaInfoFind.Num_oco = objOcorrenciaInfo.Num_oco
				MyBase.FindByPrimaryKey(objOcorrenciaInfoFind)
				If Not Me.DefaultView.EOF Then
					' The row was already deleted by MyBase.Delete, so only the in-memory copy is
					' removed here, and AcceptChanges is applied to that same current row.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Function GetInfoData() As OcorrenciaInfo

		Dim objOcorrenciaInfo As OcorrenciaInfo = New OcorrenciaInfo

		' Fields are copied only when neither BOF nor EOF is true, that is, when there is
		' a current row. Otherwise a blank OcorrenciaInfo is returned.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			objOcorrenciaInfo.Num_oco = Me.Num_oco
			objOcorrenciaInfo.Descr_oco = Me.Descr_oco
			' CodCateg_oco is copied only when the column is not null, so a null is never read
			' through the typed getter.
			If Not MyBase.IsColumnNull("CodCateg_oco") Then
				objOcorrenciaInfo.CodCateg_oco = Me.CodCateg_oco
			End If
			objOcorrenciaInfo.UsrCad_oco = Me.UsrCad_oco
			objOcorrenciaInfo.DataCad_oco = Me.DataCad_oco
			objOcorrenciaInfo.AtInat_oco = Me.AtInat_oco

		End If

		Return objOcorrenciaInfo

	End Function

End Class
