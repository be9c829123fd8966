' Maps the RegrasInadimplencia table onto a SqlClientEntity whose current row is read and written
' through typed properties, with string s_ properties that treat an empty string as NULL. Rows are
' loaded by LoadAll or LoadByPrimaryKey, both of which hand SQL text and a parameter list to
' LoadFromSql. Where, Aggregate and Joins are builders created on first access. They register
' parameters on the entity's Query object, and their reset methods clear both their own caches and
' the Query. Insert, update and delete commands are all built from the parameter set that
' CreateParameters appends, with Id_rin serving as both identity and primary key. The Info-object
' methods validate required fields and then delegate to the base class or copy values into the
' current row.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Public MustInherit Class _RegrasInadimplencia
	Inherits SqlClientEntity

	''' <summary>
	''' The table name assigned here is read back through QuerySource by every SQL string this class
	''' builds, and by the Where tear-offs when they register parameters.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "RegrasInadimplencia"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	'[ Duas opções para carregar dados da tabela 
	'  1. LoadAll carrega todos os dados
	'-------------------------------------------
	Public Function LoadAll() As Boolean

		' LoadAll binds no parameters, so the parameter list is left as Nothing rather than an
		' empty ListDictionary.
		Dim paramList As ListDictionary = Nothing

		' Returns LoadFromSql's Boolean unchanged; the statement text is just the table name
		' appended to a fixed SELECT.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, CommandTypeEnum.adCmdText)

	End Function

	'  2. LoadByPrimaryKey(Parameters) é gerado a partir dos campos que fazem parte
	'  da chave primária da tabela
	'-------------------------------------------

	Public Overridable Function LoadByPrimaryKey( _
				    ByVal Id_rin As Int64) As Boolean

		Dim paramList As ListDictionary = New ListDictionary()
		Dim paramSql As String = ""

		' The list is keyed by the Parameter object that Parameters.Id_rin builds and holds the
		' requested key as its value, so the declaration text and the WHERE clause both work from
		' this single entry.
		paramList.Add(_RegrasInadimplencia.Parameters.Id_rin, Id_rin)

		' The text that CriaDeclaracaoParametros builds from the parameter list is placed in front
		' of the SELECT, so the final command is that text followed by the query.
		Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
		' paramSql is still empty when this concatenation runs. The WHERE condition is supplied
		' only by appending GetWherePrimaryKey's result in the return statement, giving
		' declaration text + "SELECT * FROM [RegrasInadimplencia] WHERE " + that condition.
		strSql += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & _
			paramSql

		paramSql = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(strSql & paramSql, paramList, CommandTypeEnum.adCmdText)

	End Function

	Public Function ColumnNamesCOM() As RegrasInadimplenciaColumnNames
		' A Static local in an instance method is kept per entity instance. The first call creates
		' the wrapper, and later calls on the same entity return that same object.
		Static objColumnNames As RegrasInadimplenciaColumnNames
		If objColumnNames Is Nothing Then
			objColumnNames = New RegrasInadimplenciaColumnNames()
		End If
		Return objColumnNames
	End Function

#Region "Parameters"
	''' <summary>
	''' Every property in this class calls CriaADODBAParameter again on each read. Each one passes
	''' the column name prefixed with "@", the SQL Server type, and a size that is 0 for fixed-size
	''' types, 255 for the description, and 8 for the two user columns.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Id_rin As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Id_rin", System.Data.SqlDbType.BigInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DescRegraInad_rin As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DescRegraInad_rin", System.Data.SqlDbType.VarChar, 255)
			End Get
		End Property

		Public Shared ReadOnly Property NumInt_rin As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumInt_rin", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_rin As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_rin", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DtCad_rin As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtCad_rin", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_rin As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_rin", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DtAlt_rin As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtAlt_rin", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Ativo_rin As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Ativo_rin", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames"

	''' <summary>
	''' Exposes the column-name strings as COM-visible instance properties, because the constants in
	''' ColumnNames are marked ComVisible(False). Every getter returns the matching constant.
	''' </summary>
	<ComClass()> _
	Public Class RegrasInadimplenciaColumnNames
		Public ReadOnly Property Id_rin As String
			Get
				Return ColumnNames.Id_rin
			End Get
		End Property

		Public ReadOnly Property DescRegraInad_rin As String
			Get
				Return ColumnNames.DescRegraInad_rin
			End Get
		End Property

		Public ReadOnly Property NumInt_rin As String
			Get
				Return ColumnNames.NumInt_rin
			End Get
		End Property

		Public ReadOnly Property UsrCad_rin As String
			Get
				Return ColumnNames.UsrCad_rin
			End Get
		End Property

		Public ReadOnly Property DtCad_rin As String
			Get
				Return ColumnNames.DtCad_rin
			End Get
		End Property

		Public ReadOnly Property UsrAlt_rin As String
			Get
				Return ColumnNames.UsrAlt_rin
			End Get
		End Property

		Public ReadOnly Property DtAlt_rin As String
			Get
				Return ColumnNames.DtAlt_rin
			End Get
		End Property

		Public ReadOnly Property Ativo_rin As String
			Get
				Return ColumnNames.Ativo_rin
			End Get
		End Property

	End Class

	''' <summary>
	''' These strings are the keys passed to GetField, IsColumnNull and SetColumnNull, and they name
	''' the Where, Aggregate and Join conditions. They must equal the parameter names without "@",
	''' because GetInsertCommand builds its column list from those parameter names.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames

		Public Const Id_rin As String = "Id_rin"
		Public Const DescRegraInad_rin As String = "DescRegraInad_rin"
		Public Const NumInt_rin As String = "NumInt_rin"
		Public Const UsrCad_rin As String = "UsrCad_rin"
		Public Const DtCad_rin As String = "DtCad_rin"
		Public Const UsrAlt_rin As String = "UsrAlt_rin"
		Public Const DtAlt_rin As String = "DtAlt_rin"
		Public Const Ativo_rin As String = "Ativo_rin"

	End Class
#End Region

#Region "Properties"
	Public Overridable Property Id_rin As Int64
		Get
			' Each typed accessor passes GetField both this column's slot in fields and its column
			' name; the base Get/Set helper for the column's type then reads or writes the current
			' row.
			Return MyBase.GetLong(MyBase.GetField(Me.fields.Id_rin, ColumnNames.Id_rin))
		End Get
		Set(ByVal Value As Int64)
			MyBase.SetLong(MyBase.GetField(Me.fields.Id_rin, ColumnNames.Id_rin), Value)
		End Set
	End Property

	Public Overridable Property DescRegraInad_rin As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.DescRegraInad_rin, ColumnNames.DescRegraInad_rin))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.DescRegraInad_rin, ColumnNames.DescRegraInad_rin), Value)
		End Set
	End Property

	Public Overridable Property NumInt_rin As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumInt_rin, ColumnNames.NumInt_rin))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumInt_rin, ColumnNames.NumInt_rin), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_rin As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_rin, ColumnNames.UsrCad_rin))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_rin, ColumnNames.UsrCad_rin), Value)
		End Set
	End Property

	Public Overridable Property DtCad_rin As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtCad_rin, ColumnNames.DtCad_rin))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DtCad_rin, ColumnNames.DtCad_rin), Value)
		End Set
	End Property

	Public Overridable Property UsrAlt_rin As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_rin, ColumnNames.UsrAlt_rin))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_rin, ColumnNames.UsrAlt_rin), Value)
		End Set
	End Property

	Public Overridable Property DtAlt_rin As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtAlt_rin, ColumnNames.DtAlt_rin))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DtAlt_rin, ColumnNames.DtAlt_rin), Value)
		End Set
	End Property

	Public Overridable Property Ativo_rin As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.Ativo_rin, ColumnNames.Ativo_rin))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(Me.fields.Ativo_rin, ColumnNames.Ativo_rin), Value)
		End Set
	End Property


	'[ NullableProperties ]
	Public Overridable Property s_Id_rin As String
		Get
			' A NULL column reads as String.Empty. For the three text columns, an empty string
			' stored in the database reads back the same way.
			If Me.IsColumnNull(ColumnNames.Id_rin) Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.Id_rin, ColumnNames.Id_rin))
			End If
		End Get
		Set(ByVal Value As String)
			' Writing String.Empty stores NULL instead of a value. Any other text is converted by
			' the matching SetXAsString helper and assigned through the typed property, so for
			' example s_Id_rin = "15" ends up in the Id_rin setter.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Id_rin)
			Else
				Me.Id_rin = Me.SetLongAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DescRegraInad_rin As String
		Get
			' If a NULL is written back from this getter's String.Empty result, it stays NULL. A
			' stored empty description also becomes NULL on that round trip.
			If Me.IsColumnNull(ColumnNames.DescRegraInad_rin) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.DescRegraInad_rin, ColumnNames.DescRegraInad_rin))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DescRegraInad_rin)
			Else
				Me.DescRegraInad_rin = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumInt_rin As String
		Get
			' For example, a NULL NumInt_rin reads as "". Assigning "" leaves it NULL, while
			' assigning "7" passes "7" to SetIntegerAsString and stores the result through
			' NumInt_rin.
			If Me.IsColumnNull(ColumnNames.NumInt_rin) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumInt_rin, ColumnNames.NumInt_rin))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumInt_rin)
			Else
				Me.NumInt_rin = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_rin As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_rin) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_rin, ColumnNames.UsrCad_rin))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrCad_rin)
			Else
				Me.UsrCad_rin = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DtCad_rin As String
		Get
			' Dates are formatted by GetDateTimeAsString and parsed back by SetDateTimeAsString,
			' so any text written here must be in a form that helper accepts.
			If Me.IsColumnNull(ColumnNames.DtCad_rin) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DtCad_rin, ColumnNames.DtCad_rin))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DtCad_rin)
			Else
				Me.DtCad_rin = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_rin As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrAlt_rin) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_rin, ColumnNames.UsrAlt_rin))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrAlt_rin)
			Else
				Me.UsrAlt_rin = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DtAlt_rin As String
		Get
			If Me.IsColumnNull(ColumnNames.DtAlt_rin) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DtAlt_rin, ColumnNames.DtAlt_rin))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DtAlt_rin)
			Else
				Me.DtAlt_rin = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Ativo_rin As String
		Get
			' The Bit column is rendered by GetBooleanAsString and parsed back by
			' SetBooleanAsString. As with the other columns, "" means NULL.
			If Me.IsColumnNull(ColumnNames.Ativo_rin) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.Ativo_rin, ColumnNames.Ativo_rin))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Ativo_rin)
			Else
				Me.Ativo_rin = Me.SetBooleanAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "Where Clause"
	<ComVisible(False)> _
	Public Class WhereClause

		''' <summary>
		''' The entity kept here owns the Query object that every condition from this clause is
		''' added to. Each condition is registered under the entity's QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' Only one tear-off is created per WhereClause, and it is reused by every cached
				' column property below.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "TearOff's"
		''' <summary>
		''' Unlike the cached properties of WhereClause, each read of a property here builds a new
		''' Equal condition and adds it to the Query. For example, reading TearOff.Id_rin twice
		''' registers two separate Id_rin conditions, which a caller can use to give one column two
		''' values.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Id_rin() As WhereParameter
				Get
					' New conditions always start with the Equal operand; callers change the
					' operand and value on the returned WhereParameter.
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Id_rin, Parameters.Id_rin, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property DescRegraInad_rin() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DescRegraInad_rin, Parameters.DescRegraInad_rin, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property NumInt_rin() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumInt_rin, Parameters.NumInt_rin, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property UsrCad_rin() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrCad_rin, Parameters.UsrCad_rin, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property DtCad_rin() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DtCad_rin, Parameters.DtCad_rin, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property UsrAlt_rin() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_rin, Parameters.UsrAlt_rin, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property DtAlt_rin() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DtAlt_rin, Parameters.DtAlt_rin, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Ativo_rin() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Ativo_rin, Parameters.Ativo_rin, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Private _clause As WhereClause
		End Class
#End Region

		Public ReadOnly Property Id_rin() As WhereParameter
			Get
				' The first read registers a condition through the tear-off and caches it. Later
				' reads return that same object without adding another condition to the Query.
				If _Id_rin_W Is Nothing Then
					_Id_rin_W = TearOff.Id_rin
				End If
				Return _Id_rin_W
			End Get
		End Property

		Public ReadOnly Property DescRegraInad_rin() As WhereParameter
			Get
				If _DescRegraInad_rin_W Is Nothing Then
					_DescRegraInad_rin_W = TearOff.DescRegraInad_rin
				End If
				Return _DescRegraInad_rin_W
			End Get
		End Property

		Public ReadOnly Property NumInt_rin() As WhereParameter
			Get
				If _NumInt_rin_W Is Nothing Then
					_NumInt_rin_W = TearOff.NumInt_rin
				End If
				Return _NumInt_rin_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_rin() As WhereParameter
			Get
				If _UsrCad_rin_W Is Nothing Then
					_UsrCad_rin_W = TearOff.UsrCad_rin
				End If
				Return _UsrCad_rin_W
			End Get
		End Property

		Public ReadOnly Property DtCad_rin() As WhereParameter
			Get
				If _DtCad_rin_W Is Nothing Then
					_DtCad_rin_W = TearOff.DtCad_rin
				End If
				Return _DtCad_rin_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_rin() As WhereParameter
			Get
				If _UsrAlt_rin_W Is Nothing Then
					_UsrAlt_rin_W = TearOff.UsrAlt_rin
				End If
				Return _UsrAlt_rin_W
			End Get
		End Property

		Public ReadOnly Property DtAlt_rin() As WhereParameter
			Get
				If _DtAlt_rin_W Is Nothing Then
					_DtAlt_rin_W = TearOff.DtAlt_rin
				End If
				Return _DtAlt_rin_W
			End Get
		End Property

		Public ReadOnly Property Ativo_rin() As WhereParameter
			Get
				If _Ativo_rin_W Is Nothing Then
					_Ativo_rin_W = TearOff.Ativo_rin
				End If
				Return _Ativo_rin_W
			End Get
		End Property

		Private _Id_rin_W As WhereParameter = Nothing
		Private _DescRegraInad_rin_W As WhereParameter = Nothing
		Private _NumInt_rin_W As WhereParameter = Nothing
		Private _UsrCad_rin_W As WhereParameter = Nothing
		Private _DtCad_rin_W As WhereParameter = Nothing
		Private _UsrAlt_rin_W As WhereParameter = Nothing
		Private _DtAlt_rin_W As WhereParameter = Nothing
		Private _Ativo_rin_W As WhereParameter = Nothing

		''' <summary>
		''' The cached fields and the Query's WHERE parameters must be cleared together. If only the
		''' Query were flushed, a cached property would keep returning a parameter that is no longer
		''' registered, and it would never be added again.
		''' </summary>
		Public Sub WhereClauseReset()

			_Id_rin_W = Nothing
			_DescRegraInad_rin_W = Nothing
			_NumInt_rin_W = Nothing
			_UsrCad_rin_W = Nothing
			_DtCad_rin_W = Nothing
			_UsrAlt_rin_W = Nothing
			_DtAlt_rin_W = Nothing
			_Ativo_rin_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' The clause is created once per entity on first access, so conditions cached inside it
	''' persist until WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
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
	<ComVisible(False)> _
	Public Class AggregateClause

		''' <summary>
		''' Aggregate parameters are added to the entity's Query without a table name, unlike the
		''' Where conditions.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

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
		''' Like the Where tear-off, each property read here creates and registers a new
		''' AggregateParameter, so two reads add the same column twice.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Id_rin() As AggregateParameter
				Get
					' The aggregate parameter carries the column name and the Parameter built for
					' it. Any aggregate function or alias must be set by the caller on the
					' returned object.
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Id_rin, Parameters.Id_rin)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property DescRegraInad_rin() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DescRegraInad_rin, Parameters.DescRegraInad_rin)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property NumInt_rin() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumInt_rin, Parameters.NumInt_rin)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property UsrCad_rin() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_rin, Parameters.UsrCad_rin)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property DtCad_rin() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DtCad_rin, Parameters.DtCad_rin)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property UsrAlt_rin() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_rin, Parameters.UsrAlt_rin)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property DtAlt_rin() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DtAlt_rin, Parameters.DtAlt_rin)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Ativo_rin() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Ativo_rin, Parameters.Ativo_rin)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Private _clause As AggregateClause
		End Class
#End Region

		Public ReadOnly Property Id_rin() As AggregateParameter
			Get
				' Caches the first AggregateParameter, so repeated reads of Aggregate.Id_rin refer
				' to one registered entry.
				If _Id_rin_W Is Nothing Then
					_Id_rin_W = TearOff.Id_rin
				End If
				Return _Id_rin_W
			End Get
		End Property

		Public ReadOnly Property DescRegraInad_rin() As AggregateParameter
			Get
				If _DescRegraInad_rin_W Is Nothing Then
					_DescRegraInad_rin_W = TearOff.DescRegraInad_rin
				End If
				Return _DescRegraInad_rin_W
			End Get
		End Property

		Public ReadOnly Property NumInt_rin() As AggregateParameter
			Get
				If _NumInt_rin_W Is Nothing Then
					_NumInt_rin_W = TearOff.NumInt_rin
				End If
				Return _NumInt_rin_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_rin() As AggregateParameter
			Get
				If _UsrCad_rin_W Is Nothing Then
					_UsrCad_rin_W = TearOff.UsrCad_rin
				End If
				Return _UsrCad_rin_W
			End Get
		End Property

		Public ReadOnly Property DtCad_rin() As AggregateParameter
			Get
				If _DtCad_rin_W Is Nothing Then
					_DtCad_rin_W = TearOff.DtCad_rin
				End If
				Return _DtCad_rin_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_rin() As AggregateParameter
			Get
				If _UsrAlt_rin_W Is Nothing Then
					_UsrAlt_rin_W = TearOff.UsrAlt_rin
				End If
				Return _UsrAlt_rin_W
			End Get
		End Property

		Public ReadOnly Property DtAlt_rin() As AggregateParameter
			Get
				If _DtAlt_rin_W Is Nothing Then
					_DtAlt_rin_W = TearOff.DtAlt_rin
				End If
				Return _DtAlt_rin_W
			End Get
		End Property

		Public ReadOnly Property Ativo_rin() As AggregateParameter
			Get
				If _Ativo_rin_W Is Nothing Then
					_Ativo_rin_W = TearOff.Ativo_rin
				End If
				Return _Ativo_rin_W
			End Get
		End Property

		Private _Id_rin_W As AggregateParameter = Nothing
		Private _DescRegraInad_rin_W As AggregateParameter = Nothing
		Private _NumInt_rin_W As AggregateParameter = Nothing
		Private _UsrCad_rin_W As AggregateParameter = Nothing
		Private _DtCad_rin_W As AggregateParameter = Nothing
		Private _UsrAlt_rin_W As AggregateParameter = Nothing
		Private _DtAlt_rin_W As AggregateParameter = Nothing
		Private _Ativo_rin_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the Query's aggregate list in one step, for the
		''' same reason as WhereClauseReset; after the reset, the next property read registers a
		''' fresh parameter.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Id_rin_W = Nothing
			_DescRegraInad_rin_W = Nothing
			_NumInt_rin_W = Nothing
			_UsrCad_rin_W = Nothing
			_DtCad_rin_W = Nothing
			_UsrAlt_rin_W = Nothing
			_DtAlt_rin_W = Nothing
			_Ativo_rin_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Created once per entity, just as Where is, so aggregate selections accumulate until
	''' AggregateClauseReset is called.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Join Clause"

	<ComVisible(False)> _
	Public Class JoinClause

		''' <summary>
		''' The JoinClause wraps an existing JoinParameter, and all of its conditions and result
		''' columns are stored in that object, not in this wrapper.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off is given the JoinParameter itself, so the conditions it creates
					' go straight into that parameter's JoinConditions dictionary.
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Id_rin() As JoinCondition
				Get
					Dim joinCond As JoinCondition = Nothing
					' Join conditions are keyed by column name in the JoinParameter, so a second
					' read finds the existing entry rather than adding a duplicate. New entries
					' use Equal and name "RegrasInadimplencia" as their table.
					If Not _clause.JoinConditions.ContainsKey(ColumnNames.Id_rin) Then
						joinCond = New JoinCondition(ColumnNames.Id_rin, Parameters.Id_rin _
												, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "RegrasInadimplencia")
						Me._clause.AddJoinCondition(joinCond)
					Else
						joinCond = _clause.JoinConditions(ColumnNames.Id_rin)
					End If
					Return joinCond
				End Get
			End Property

			Public ReadOnly Property DescRegraInad_rin() As JoinCondition
				Get
					Dim joinCond As JoinCondition = Nothing
					If Not _clause.JoinConditions.ContainsKey(ColumnNames.DescRegraInad_rin) Then
						joinCond = New JoinCondition(ColumnNames.DescRegraInad_rin, Parameters.DescRegraInad_rin _
												, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "RegrasInadimplencia")
						Me._clause.AddJoinCondition(joinCond)
					Else
						joinCond = _clause.JoinConditions(ColumnNames.DescRegraInad_rin)
					End If
					Return joinCond
				End Get
			End Property

			Public ReadOnly Property NumInt_rin() As JoinCondition
				Get
					Dim joinCond As JoinCondition = Nothing
					If Not _clause.JoinConditions.ContainsKey(ColumnNames.NumInt_rin) Then
						joinCond = New JoinCondition(ColumnNames.NumInt_rin, Parameters.NumInt_rin _
												, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "RegrasInadimplencia")
						Me._clause.AddJoinCondition(joinCond)
					Else
						joinCond = _clause.JoinConditions(ColumnNames.NumInt_rin)
					End If
					Return joinCond
				End Get
			End Property

			Public ReadOnly Property UsrCad_rin() As JoinCondition
				Get
					Dim joinCond As JoinCondition = Nothing
					If Not _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_rin) Then
						joinCond = New JoinCondition(ColumnNames.UsrCad_rin, Parameters.UsrCad_rin _
												, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "RegrasInadimplencia")
						Me._clause.AddJoinCondition(joinCond)
					Else
						joinCond = _clause.JoinConditions(ColumnNames.UsrCad_rin)
					End If
					Return joinCond
				End Get
			End Property

			Public ReadOnly Property DtCad_rin() As JoinCondition
				Get
					Dim joinCond As JoinCondition = Nothing
					If Not _clause.JoinConditions.ContainsKey(ColumnNames.DtCad_rin) Then
						joinCond = New JoinCondition(ColumnNames.DtCad_rin, Parameters.DtCad_rin _
												, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "RegrasInadimplencia")
						Me._clause.AddJoinCondition(joinCond)
					Else
						joinCond = _clause.JoinConditions(ColumnNames.DtCad_rin)
					End If
					Return joinCond
				End Get
			End Property

			Public ReadOnly Property UsrAlt_rin() As JoinCondition
				Get
					Dim joinCond As JoinCondition = Nothing
					If Not _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_rin) Then
						joinCond = New JoinCondition(ColumnNames.UsrAlt_rin, Parameters.UsrAlt_rin _
												, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "RegrasInadimplencia")
						Me._clause.AddJoinCondition(joinCond)
					Else
						joinCond = _clause.JoinConditions(ColumnNames.UsrAlt_rin)
					End If
					Return joinCond
				End Get
			End Property

			Public ReadOnly Property DtAlt_rin() As JoinCondition
				Get
					Dim joinCond As JoinCondition = Nothing
					If Not _clause.JoinConditions.ContainsKey(ColumnNames.DtAlt_rin) Then
						joinCond = New JoinCondition(ColumnNames.DtAlt_rin, Parameters.DtAlt_rin _
												, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "RegrasInadimplencia")
						Me._clause.AddJoinCondition(joinCond)
					Else
						joinCond = _clause.JoinConditions(ColumnNames.DtAlt_rin)
					End If
					Return joinCond
				End Get
			End Property

			Public ReadOnly Property Ativo_rin() As JoinCondition
				Get
					Dim joinCond As JoinCondition = Nothing
					If Not _clause.JoinConditions.ContainsKey(ColumnNames.Ativo_rin) Then
						joinCond = New JoinCondition(ColumnNames.Ativo_rin, Parameters.Ativo_rin _
												, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "RegrasInadimplencia")
						Me._clause.AddJoinCondition(joinCond)
					Else
						joinCond = _clause.JoinConditions(ColumnNames.Ativo_rin)
					End If
					Return joinCond
				End Get
			End Property

			Private _clause As JoinParameter
		End Class

		''' <summary>
		''' Both of these methods only forward to the JoinParameter, which keeps the list of columns
		''' taken from the joined table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' The dictionary and the cached _J fields are cleared together. Otherwise a cached
		''' property would keep returning a condition that has been removed, and would never add it
		''' again.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Id_rin_J = Nothing
			Me._DescRegraInad_rin_J = Nothing
			Me._NumInt_rin_J = Nothing
			Me._UsrCad_rin_J = Nothing
			Me._DtCad_rin_J = Nothing
			Me._UsrAlt_rin_J = Nothing
			Me._DtAlt_rin_J = Nothing
			Me._Ativo_rin_J = Nothing
		End Sub

		''' <summary>
		''' Builds a join condition from a column of another joined table, or of the base table when
		''' FromJoinClause is Nothing. When a condition already exists under the same key, it is
		''' returned unchanged and the Operand argument is not applied.
		''' </summary>
		Public Function AddJoinCondition( _
			ByVal FromJoinClause As _RegrasInadimplencia.JoinClause, _
			ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) _
				 As JoinCondition

			Dim columnNameFromJoin As String

			If FromJoinClause Is Nothing Then
				' For example, Parameters.NumInt_rin with no FromJoinClause gives the key
				' "NumInt_rin". With a joined alias "r", the key is "[r].[NumInt_rin]".
				columnNameFromJoin = ColumnParameter.Name.Replace("@", "")
			Else
				columnNameFromJoin = "[" + FromJoinClause._joinparameter.JoinedAlias + "]" + "." + _
					"[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			Dim joinCond As JoinCondition
			If Not Me._joinparameter.JoinConditions.ContainsKey(columnNameFromJoin) Then
				' The condition is created with the built column name and the given Parameter and
				' Operand. It is then stored in the JoinParameter under that column name.
				joinCond = New JoinCondition(columnNameFromJoin, ColumnParameter, Nothing, Operand)
				Me._joinparameter.AddJoinCondition(joinCond)
			Else
				joinCond = Me._joinparameter.JoinConditions(columnNameFromJoin)
			End If

			Return CType(joinCond, JoinCondition)

		End Function

		Public ReadOnly Property Id_rin() As JoinCondition
			Get
				' This cache belongs to the wrapper instance. Because JoinsProxy builds a new
				' wrapper on every lookup, the cache does not survive between lookups, but the
				' tear-off finds the stored condition by its key anyway.
				If _Id_rin_J Is Nothing Then
					_Id_rin_J = TearOff.Id_rin
				End If
				Return _Id_rin_J
			End Get
		End Property

		Public ReadOnly Property DescRegraInad_rin() As JoinCondition
			Get
				If _DescRegraInad_rin_J Is Nothing Then
					_DescRegraInad_rin_J = TearOff.DescRegraInad_rin
				End If
				Return _DescRegraInad_rin_J
			End Get
		End Property

		Public ReadOnly Property NumInt_rin() As JoinCondition
			Get
				If _NumInt_rin_J Is Nothing Then
					_NumInt_rin_J = TearOff.NumInt_rin
				End If
				Return _NumInt_rin_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_rin() As JoinCondition
			Get
				If _UsrCad_rin_J Is Nothing Then
					_UsrCad_rin_J = TearOff.UsrCad_rin
				End If
				Return _UsrCad_rin_J
			End Get
		End Property

		Public ReadOnly Property DtCad_rin() As JoinCondition
			Get
				If _DtCad_rin_J Is Nothing Then
					_DtCad_rin_J = TearOff.DtCad_rin
				End If
				Return _DtCad_rin_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_rin() As JoinCondition
			Get
				If _UsrAlt_rin_J Is Nothing Then
					_UsrAlt_rin_J = TearOff.UsrAlt_rin
				End If
				Return _UsrAlt_rin_J
			End Get
		End Property

		Public ReadOnly Property DtAlt_rin() As JoinCondition
			Get
				If _DtAlt_rin_J Is Nothing Then
					_DtAlt_rin_J = TearOff.DtAlt_rin
				End If
				Return _DtAlt_rin_J
			End Get
		End Property

		Public ReadOnly Property Ativo_rin() As JoinCondition
			Get
				If _Ativo_rin_J Is Nothing Then
					_Ativo_rin_J = TearOff.Ativo_rin
				End If
				Return _Ativo_rin_J
			End Get
		End Property

		Private _Id_rin_J As JoinCondition = Nothing
		Private _DescRegraInad_rin_J As JoinCondition = Nothing
		Private _NumInt_rin_J As JoinCondition = Nothing
		Private _UsrCad_rin_J As JoinCondition = Nothing
		Private _DtCad_rin_J As JoinCondition = Nothing
		Private _UsrAlt_rin_J As JoinCondition = Nothing
		Private _DtAlt_rin_J As JoinCondition = Nothing
		Private _Ativo_rin_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

	End Class

	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter
		''' <summary>
		''' Returns a new JoinClause around the stored JoinParameter for a known alias, or Nothing
		''' for an alias that is not present, so callers must check for Nothing before use.
		''' </summary>
		Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As _RegrasInadimplencia.JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New _RegrasInadimplencia.JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

	Private _joins As _RegrasInadimplencia.JoinsProxy = Nothing
	Public ReadOnly Property Joins As _RegrasInadimplencia.JoinsProxy
		Get
			' The proxy is created and handed to Query.SetJoins only once. Later reads return the
			' same list, so the joins added through it are the ones the Query sees.
			If _joins Is Nothing Then
				_joins = New _RegrasInadimplencia.JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

#End Region

#Region "Fields"
	''' <summary>
	''' Holds one Field slot per column. The slot is passed to GetField together with the column
	''' name each time a property is read or written.
	''' </summary>
	Private Class MyFields
		Public Property Id_rin As Field
		Public Property DescRegraInad_rin As Field
		Public Property NumInt_rin As Field
		Public Property UsrCad_rin As Field
		Public Property DtCad_rin As Field
		Public Property UsrAlt_rin As Field
		Public Property DtAlt_rin As Field
		Public Property Ativo_rin As Field
	End Class

	Private fields As MyFields = New MyFields()

#End Region

	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New CommandClass()

		Dim ParamProc As StringBuilder = New StringBuilder()
		Dim ValProc As StringBuilder = New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		' CreateParameters appends Id_rin last. The generated text depends on that order, because
		' its "?" markers bind to parameters by position.
		CreateParameters(cmd)

		' Every parameter except Id_rin contributes a bracketed column name and a "?" marker. Each
		' one is followed by a comma, which is trimmed when the text is formatted.
		For Each p As Parameter In cmd.Parameters
			If p.Name <> Parameters.Id_rin.Name Then
				ParamProc.Append("[" + p.Name.Replace("@", "") + "],")
				ValProc.Append("?,")
			End If
		Next
		Dim AuxP As Parameter
		AuxP = New ParameterClass()
		' Id_rin is not inserted. It is switched to an output parameter so that the trailing
		' SELECT can return the generated identity into it.
		cmd.Parameters(Parameters.Id_rin.Name).Direction = ParameterDirectionEnum.adParamOutput

		' With seven columns, ParamProc.ToString(0, Length - 1) drops the final comma, giving
		' "[DescRegraInad_rin],...,[Ativo_rin]" and seven "?" in VALUES. The last "?" in the
		' SELECT is the eighth marker and binds to Id_rin, which was appended last.
		cmd.CommandText = String.Format( _
				"INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  " _
				, New Object() {Me.QuerySource, ParamProc.ToString(0, ParamProc.Length - 1), ValProc.ToString(0, ValProc.Length - 1), "?"})

		Return cmd

	End Function

	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		' The update statement is produced by GetSQLUpdate from the same eight parameters, so any
		' parameter added to CreateParameters also becomes part of the update.
		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	Protected Overrides Function GetDeleteCommand() As Command

		Dim strCmd As New StringBuilder()
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		' Only the key parameter is appended, since the delete statement needs nothing beyond the
		' primary-key condition.
		cmd.Parameters.Append(_RegrasInadimplencia.Parameters.Id_rin)

		' The declaration text produced from the command's parameters comes first, and the DELETE
		' statement is appended after it with the condition from GetWherePrimaryKey.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] " + _
				"WHERE " & MyBase.GetWherePrimaryKey()

		Return cmd

	End Function

	Private Sub CreateParameters(ByVal cmd As Command)

		' The append order here sets the positional binding for the insert command, so Id_rin must
		' stay last for the SCOPE_IDENTITY marker to bind to it.
		cmd.Parameters.Append(_RegrasInadimplencia.Parameters.DescRegraInad_rin)
		cmd.Parameters.Append(_RegrasInadimplencia.Parameters.NumInt_rin)
		cmd.Parameters.Append(_RegrasInadimplencia.Parameters.UsrCad_rin)
		cmd.Parameters.Append(_RegrasInadimplencia.Parameters.DtCad_rin)
		cmd.Parameters.Append(_RegrasInadimplencia.Parameters.UsrAlt_rin)
		cmd.Parameters.Append(_RegrasInadimplencia.Parameters.DtAlt_rin)
		cmd.Parameters.Append(_RegrasInadimplencia.Parameters.Ativo_rin)
		cmd.Parameters.Append(_RegrasInadimplencia.Parameters.Id_rin)

	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()

		' New String(0) gives an array with upper bound 0, which is a one-element key made up of
		' Id_rin alone.
		Return New String(0) {"Id_rin"}

	End Function

	Protected Overrides Function GetIdentityField() As String

		Return "Id_rin"

	End Function

	''' <summary>
	''' This positions the cursor by a zero-based index, starting again from the rewound
	''' position each time. For example, with three rows, Index 2 makes two MoveNext calls and
	''' lands on the third row. Index 0 or any negative value stays on the rewound position. Any
	''' Index greater than or equal to RowCount makes RowCount - 1 MoveNext calls.
	''' </summary>
	Public Sub Item(Index As Integer)

		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			Dim c As Int32

			' The loop runs from 0 To RowCount - 2, which is RowCount - 1 moves. With RowCount 0,
			' any Index of 0 or more takes this branch, and the range 0 To -2 makes no moves at
			' all.
			For c = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next c
			Return
		End If
		If Index <= 0 Then
			MyBase.Rewind()
			Return
		End If
		MyBase.Rewind()
		Dim i As Integer = Index - 1
		Dim j As Integer = 0

		While j <= i
			MyBase.MoveNext()
			j += 1
		End While

	End Sub

#Region "Validação/Criação"

	''' <summary>
	''' Throw without an argument rethrows the caught exception with its original stack trace, so
	''' callers receive ValidaDadosNotNull's exception unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objRegrasInadimplenciaInfo As RegrasInadimplenciaInfo)
		Try
			Me.ValidaDadosNotNull(objRegrasInadimplenciaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Id_rin As Int64)

	End Sub

	Private Sub ValidaDadosNotNull(ByVal objRegrasInadimplenciaInfo As RegrasInadimplenciaInfo)
		' Each missing required field adds its name and a comma. For example, if the description
		' is Nothing and DtCad_rin equals the compared date, the message text is
		' "DescRegraInad_rin,DtCad_rin,", with a trailing comma.
		Dim erro As String
		erro = ""

		Try
			' Only the description, the creating user and the creation date are required.
			' NumInt_rin, UsrAlt_rin and DtAlt_rin are the columns that AddNew copies as NULL when
			' they are null in the Info object.
			If objRegrasInadimplenciaInfo.DescRegraInad_rin Is Nothing Then
				erro = erro + "DescRegraInad_rin,"
			End If
			If objRegrasInadimplenciaInfo.UsrCad_rin Is Nothing Then
				erro = erro + "UsrCad_rin,"
			End If
			' The string is converted to a Date and compared with DtCad_rin, and a match is
			' reported as a missing creation date.
			If objRegrasInadimplenciaInfo.DtCad_rin = CType("#12:00:00 AM#", Date) Then
				erro = erro + "DtCad_rin,"
			End If

			If erro <> "" Then
				' The exception is thrown only after all three checks have run, so a single
				' exception lists every missing field.
				Throw New ExceptionValoresInvalidos("", erro)
			End If
		Catch ex As Exception
			Throw
		End Try

	End Sub
#End Region

#Region "Métodos de Alteração"
	Public Overloads Sub AddNew( _
					  ByVal objRegrasInadimplenciaInfo As RegrasInadimplenciaInfo)
		Try

			ValidaDados(objRegrasInadimplenciaInfo)

			' When rows are already loaded, the Info object's key is looked up first. If a
			' matching row is found it becomes the current row and is overwritten, and a new row
			' is added only when the search ends at EOF.
			If MyBase.RowCount <> 0 Then

				MyBase.FindByPrimaryKey(objRegrasInadimplenciaInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' From here on, the Info values are written into whichever row is current, either the
			' found row or the new one. Id_rin is never assigned in this method.
			Me.DescRegraInad_rin = objRegrasInadimplenciaInfo.DescRegraInad_rin

			' Nullable columns are copied as NULL when the Info object reports them as NULL,
			' rather than copying the default value of the typed property.
			If objRegrasInadimplenciaInfo.IsColumnNull(objRegrasInadimplenciaInfo.ColumnNames().NumInt_rin) Then
				MyBase.SetColumnNull(objRegrasInadimplenciaInfo.ColumnNames().NumInt_rin)
			Else
				Me.NumInt_rin = objRegrasInadimplenciaInfo.NumInt_rin
			End If

			Me.UsrCad_rin = objRegrasInadimplenciaInfo.UsrCad_rin

			Me.DtCad_rin = objRegrasInadimplenciaInfo.DtCad_rin

			If objRegrasInadimplenciaInfo.IsColumnNull(objRegrasInadimplenciaInfo.ColumnNames().UsrAlt_rin) Then
				MyBase.SetColumnNull(objRegrasInadimplenciaInfo.ColumnNames().UsrAlt_rin)
			Else
				Me.UsrAlt_rin = objRegrasInadimplenciaInfo.UsrAlt_rin
			End If

			If objRegrasInadimplenciaInfo.IsColumnNull(objRegrasInadimplenciaInfo.ColumnNames().DtAlt_rin) Then
				MyBase.SetColumnNull(objRegrasInadimplenciaInfo.ColumnNames().DtAlt_rin)
			Else
				Me.DtAlt_rin = objRegrasInadimplenciaInfo.DtAlt_rin
			End If

			Me.Ativo_rin = objRegrasInadimplenciaInfo.Ativo_rin

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Function Insert( _
					  ByVal objRegrasInadimplenciaInfo As RegrasInadimplenciaInfo) _
					  As Integer
		Try
			ValidaDados(objRegrasInadimplenciaInfo)
			' Validation runs before the base insert, so invalid data raises
			' ExceptionValoresInvalidos before any command is executed.
			MyBase.Insert(objRegrasInadimplenciaInfo)

			' Returns the Id_rin held by the Info object after MyBase.Insert. CInt narrows the
			' Int64, and a value above 2,147,483,647 raises an OverflowException.
			Return CInt(objRegrasInadimplenciaInfo.Id_rin)
		Catch ex As Exception
			Throw
		End Try
	End Function

	Public Overloads Sub Alter( _
					 ByVal objRegrasInadimplenciaInfo As RegrasInadimplenciaInfo)
		Try
			ValidaDados(objRegrasInadimplenciaInfo)
			MyBase.Alter(objRegrasInadimplenciaInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Delete( _
					  ByVal Id_rin As Int64)
		Try
			ValidaDELETE(Id_rin)
			' Builds an Info object with only the key set, then passes it to the Info overload.
			Dim objRegrasInadimplenciaInfo As RegrasInadimplenciaInfo = New RegrasInadimplenciaInfo()
			objRegrasInadimplenciaInfo.Id_rin = Id_rin
			Me.Delete(objRegrasInadimplenciaInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Overloads Sub Delete( _
					  ByVal objRegrasInadimplenciaInfo As RegrasInadimplenciaInfo)
		Dim businessDeletar As RegrasInadimplencia = New RegrasInadimplencia()
		Try
			'antes do delete 
			ValidaDELETE(objRegrasInadimplenciaInfo.Id_rin)
			' After the base delete, any rows loaded in this entity are searched for the same key.
			' The matching row is removed from memory and its change accepted, so the loaded
			' recordset no longer shows it.
			MyBase.Delete(objRegrasInadimplenciaInfo)

			If MyBase.RowCount <> 0 Then
				' The current position and filter are saved before FindByPrimaryKey moves the
				' cursor, and they are restored afterwards. Whether or not the row was found, the
				' caller's position and filter are put back.
				MyBase.ArmazenarPosicaoEFiltro()
				Dim MyObj As RegrasInadimplenciaInfo = New RegrasInadimplenciaInfo()
				MyObj.Id_rin = objRegrasInadimplenciaInfo.Id_rin
				MyBase.FindByPrimaryKey(MyObj)

				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

#Region "GetInfoData"
	Public Function GetInfoData() As RegrasInadimplenciaInfo

		Dim objRegrasInadimplenciaInfo As RegrasInadimplenciaInfo = New RegrasInadimplenciaInfo()

		' This condition is false when the recordset is at EOF or at BOF, which means it has
		' no current row. In that case a blank Info object is returned rather than an error.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			' Non-nullable columns are copied directly from the current row into the Info object.
			objRegrasInadimplenciaInfo.Id_rin = Me.Id_rin

			objRegrasInadimplenciaInfo.DescRegraInad_rin = Me.DescRegraInad_rin

			' Columns that may be NULL are copied only when they hold a value. Otherwise they keep
			' whatever default the new Info object has.
			If Not MyBase.IsColumnNull("NumInt_rin") Then
				objRegrasInadimplenciaInfo.NumInt_rin = Me.NumInt_rin
			End If

			objRegrasInadimplenciaInfo.UsrCad_rin = Me.UsrCad_rin

			objRegrasInadimplenciaInfo.DtCad_rin = Me.DtCad_rin

			If Not MyBase.IsColumnNull("UsrAlt_rin") Then
				objRegrasInadimplenciaInfo.UsrAlt_rin = Me.UsrAlt_rin
			End If

			If Not MyBase.IsColumnNull("DtAlt_rin") Then
				objRegrasInadimplenciaInfo.DtAlt_rin = Me.DtAlt_rin
			End If

			objRegrasInadimplenciaInfo.Ativo_rin = Me.Ativo_rin

		End If

		Return objRegrasInadimplenciaInfo

	End Function
#End Region

End Class
