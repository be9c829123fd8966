' Maps the PesBem table to an ADO-backed entity. Typed and string properties read and write the
' current row's columns, while the load, insert, update and delete members build parameterized SQL
' against the table name held in QuerySource. Nested helper classes add WHERE, aggregate and join
' conditions to the entity's Query, each through either a cached per-column property or a tear-off
' property. The methods that take a PesBemInfo validate it, then push it into the row set or
' through the base Insert, Alter and Delete; GetInfoData copies the current row back out.
' Parameters and ColumnNames carry the same eight column names, and several methods get a column
' name by stripping the @ from a parameter name.
#Region "Namespaces"
Imports System.Text
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
#End Region


''' <summary>
''' MustInherit, so a derived class is what gets created; row access, null handling and the Query
''' object all come from the members reached through MyBase.
''' </summary>
Public MustInherit Class _PesBem
	Inherits SqlClientEntity

	''' <summary>
	''' One Field slot per column, owned by this entity; each typed property passes its slot
	''' together with the column name to GetField.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New()
		' QuerySource is the table name spliced into the SELECT, INSERT and DELETE text built
		' here. The where tear-off also passes it as the source of each condition.
		Me.QuerySource = "PesBem"
	End Sub

	''' <summary>
	''' Only forwards to the base; the overload taking a PesBemInfo, further down, also fills the
	''' columns.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Nothing is passed as the parameter list because the statement has no placeholders.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parametros As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The key values go into the parameter list, and the declaration text that
	''' CriaDeclaracaoParametros makes from that list comes before the SELECT. The final text is the
	''' declarations, then SELECT * FROM [PesBem] WHERE, then the key condition from
	''' GetWherePrimaryKey.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Cod_pb As Integer, ByVal Seq_pb As Byte) As Boolean
		Dim parametros As ListDictionary = New ListDictionary()
		Dim whereSql As String = ""
		parametros.Add(_PesBem.Parameters.Cod_pb, Cod_pb)
		parametros.Add(_PesBem.Parameters.Seq_pb, Seq_pb)
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' whereSql is still empty here, so this concatenation adds nothing after WHERE; the key
		' condition is read next and appended in the LoadFromSql call.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSql
		whereSql = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql & whereSql, parametros, CommandTypeEnum.adCmdText)
	End Function

#Region "Where Clause"
	''' <summary>
	''' Builds WHERE conditions for the owning entity. Each column property returns one cached
	''' WhereParameter, registered with the entity's Query the first time it is read. TearOff
	''' instead adds a new condition on every read, which is how more than one condition can be put
	''' on the same column.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once per WhereClause, on first read, and reused afterwards.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

#Region "TearOff's class"
		<ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Cod_pb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_pb, Parameters.Cod_pb, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so merely reading the property
					' changes the query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Seq_pb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Seq_pb, Parameters.Seq_pb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_pb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_pb, Parameters.Descr_pb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_pb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_pb, Parameters.Tipo_pb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_pb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_pb, Parameters.Valor_pb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Moeda_pb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Moeda_pb, Parameters.Moeda_pb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Codigo_pb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_pb, Parameters.Codigo_pb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_pb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_pb, Parameters.Anexos_pb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause As WhereClause
		End Class
#End Region

		''' <summary>
		''' The first read registers the condition through TearOff. Later reads return the same
		''' object without adding another, until WhereClauseReset clears the cache.
		''' </summary>
		Public ReadOnly Property Cod_pb() As WhereParameter
			Get
				If _Cod_pb_W Is Nothing Then
					_Cod_pb_W = TearOff.Cod_pb
				End If
				Return _Cod_pb_W
			End Get
		End Property

		Public ReadOnly Property Seq_pb() As WhereParameter
			Get
				If _Seq_pb_W Is Nothing Then
					_Seq_pb_W = TearOff.Seq_pb
				End If
				Return _Seq_pb_W
			End Get
		End Property

		Public ReadOnly Property Descr_pb() As WhereParameter
			Get
				If _Descr_pb_W Is Nothing Then
					_Descr_pb_W = TearOff.Descr_pb
				End If
				Return _Descr_pb_W
			End Get
		End Property

		Public ReadOnly Property Tipo_pb() As WhereParameter
			Get
				If _Tipo_pb_W Is Nothing Then
					_Tipo_pb_W = TearOff.Tipo_pb
				End If
				Return _Tipo_pb_W
			End Get
		End Property

		Public ReadOnly Property Valor_pb() As WhereParameter
			Get
				If _Valor_pb_W Is Nothing Then
					_Valor_pb_W = TearOff.Valor_pb
				End If
				Return _Valor_pb_W
			End Get
		End Property

		Public ReadOnly Property Moeda_pb() As WhereParameter
			Get
				If _Moeda_pb_W Is Nothing Then
					_Moeda_pb_W = TearOff.Moeda_pb
				End If
				Return _Moeda_pb_W
			End Get
		End Property

		Public ReadOnly Property Codigo_pb() As WhereParameter
			Get
				If _Codigo_pb_W Is Nothing Then
					_Codigo_pb_W = TearOff.Codigo_pb
				End If
				Return _Codigo_pb_W
			End Get
		End Property

		Public ReadOnly Property Anexos_pb() As WhereParameter
			Get
				If _Anexos_pb_W Is Nothing Then
					_Anexos_pb_W = TearOff.Anexos_pb
				End If
				Return _Anexos_pb_W
			End Get
		End Property

		''' <summary>
		''' Per-column caches. Nothing means that no condition has been registered for the column
		''' through the cached properties since the last reset.
		''' </summary>
		Private _Cod_pb_W As WhereParameter = Nothing
		Private _Seq_pb_W As WhereParameter = Nothing
		Private _Descr_pb_W As WhereParameter = Nothing
		Private _Tipo_pb_W As WhereParameter = Nothing
		Private _Valor_pb_W As WhereParameter = Nothing
		Private _Moeda_pb_W As WhereParameter = Nothing
		Private _Codigo_pb_W As WhereParameter = Nothing
		Private _Anexos_pb_W As WhereParameter = Nothing

		''' <summary>
		''' Both steps are needed. Clearing only the caches would leave the old conditions in the
		''' Query. Flushing only the Query would leave cached parameters that later reads return
		''' without registering them again.
		''' </summary>
		Public Sub WhereClauseReset()

			_Cod_pb_W = Nothing
			_Seq_pb_W = Nothing
			_Descr_pb_W = Nothing
			_Tipo_pb_W = Nothing
			_Valor_pb_W = Nothing
			_Moeda_pb_W = Nothing
			_Codigo_pb_W = Nothing
			_Anexos_pb_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' The entity whose Query receives every condition; it is set once in the constructor, and
		''' the tear-off reaches it through the clause.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class
#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Same pattern as WhereClause, but for AggregateParameter objects. They are added with
	''' AddAggregateParameter, which takes no query source.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause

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
		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Cod_pb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_pb, Parameters.Cod_pb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Seq_pb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Seq_pb, Parameters.Seq_pb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_pb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_pb, Parameters.Descr_pb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_pb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_pb, Parameters.Tipo_pb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_pb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_pb, Parameters.Valor_pb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Moeda_pb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Moeda_pb, Parameters.Moeda_pb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Codigo_pb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_pb, Parameters.Codigo_pb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_pb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_pb, Parameters.Anexos_pb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
#End Region

		''' <summary>
		''' Cached like the where properties: the aggregate is added to the Query on the first read
		''' only, until AggregateClauseReset runs.
		''' </summary>
		Public ReadOnly Property Cod_pb() As AggregateParameter
			Get
				If _Cod_pb_W Is Nothing Then
					_Cod_pb_W = TearOff.Cod_pb
				End If
				Return _Cod_pb_W
			End Get
		End Property

		Public ReadOnly Property Seq_pb() As AggregateParameter
			Get
				If _Seq_pb_W Is Nothing Then
					_Seq_pb_W = TearOff.Seq_pb
				End If
				Return _Seq_pb_W
			End Get
		End Property

		Public ReadOnly Property Descr_pb() As AggregateParameter
			Get
				If _Descr_pb_W Is Nothing Then
					_Descr_pb_W = TearOff.Descr_pb
				End If
				Return _Descr_pb_W
			End Get
		End Property

		Public ReadOnly Property Tipo_pb() As AggregateParameter
			Get
				If _Tipo_pb_W Is Nothing Then
					_Tipo_pb_W = TearOff.Tipo_pb
				End If
				Return _Tipo_pb_W
			End Get
		End Property

		Public ReadOnly Property Valor_pb() As AggregateParameter
			Get
				If _Valor_pb_W Is Nothing Then
					_Valor_pb_W = TearOff.Valor_pb
				End If
				Return _Valor_pb_W
			End Get
		End Property

		Public ReadOnly Property Moeda_pb() As AggregateParameter
			Get
				If _Moeda_pb_W Is Nothing Then
					_Moeda_pb_W = TearOff.Moeda_pb
				End If
				Return _Moeda_pb_W
			End Get
		End Property

		Public ReadOnly Property Codigo_pb() As AggregateParameter
			Get
				If _Codigo_pb_W Is Nothing Then
					_Codigo_pb_W = TearOff.Codigo_pb
				End If
				Return _Codigo_pb_W
			End Get
		End Property

		Public ReadOnly Property Anexos_pb() As AggregateParameter
			Get
				If _Anexos_pb_W Is Nothing Then
					_Anexos_pb_W = TearOff.Anexos_pb
				End If
				Return _Anexos_pb_W
			End Get
		End Property

		Private _Cod_pb_W As AggregateParameter = Nothing
		Private _Seq_pb_W As AggregateParameter = Nothing
		Private _Descr_pb_W As AggregateParameter = Nothing
		Private _Tipo_pb_W As AggregateParameter = Nothing
		Private _Valor_pb_W As AggregateParameter = Nothing
		Private _Moeda_pb_W As AggregateParameter = Nothing
		Private _Codigo_pb_W As AggregateParameter = Nothing
		Private _Anexos_pb_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the caches and then flushes the Query's aggregates, keeping the two in step for
		''' the same reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Cod_pb_W = Nothing
			_Seq_pb_W = Nothing
			_Descr_pb_W = Nothing
			_Tipo_pb_W = Nothing
			_Valor_pb_W = Nothing
			_Moeda_pb_W = Nothing
			_Codigo_pb_W = Nothing
			_Anexos_pb_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class
#End Region

#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter with the @-prefixed column name and its type
	''' arguments, so every read yields a parameter that can be appended to a command. The names
	''' without @ equal the ColumnNames constants, and GetInsertCommand and AddJoinCondition rely on
	''' that.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters

		Public Shared ReadOnly Property Cod_pb() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cod_pb", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Seq_pb() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Seq_pb", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Descr_pb() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_pb", SqlDbType.VarChar, 500)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_pb() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_pb", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Valor_pb() As UAUADODB.Parameter
			Get
				' This is the only parameter given a DataTypeEnum value rather than a SqlDbType,
				' and the only call with a fourth argument.
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_pb", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Moeda_pb() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Moeda_pb", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Codigo_pb() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Codigo_pb", SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_pb() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_pb", SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' These constants serve as column keys for GetField, IsColumnNull and SetColumnNull, and as
	''' column names in where, aggregate and join conditions. A rename has to match the table and
	''' the matching Parameters name.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames

		Public Const Cod_pb As String = "Cod_pb"
		Public Const Seq_pb As String = "Seq_pb"
		Public Const Descr_pb As String = "Descr_pb"
		Public Const Tipo_pb As String = "Tipo_pb"
		Public Const Valor_pb As String = "Valor_pb"
		Public Const Moeda_pb As String = "Moeda_pb"
		Public Const Codigo_pb As String = "Codigo_pb"
		Public Const Anexos_pb As String = "Anexos_pb"

	End Class
#End Region

#Region "MyFields"
	''' <summary>
	''' A plain holder of one Field per column with no logic of its own; the entity reads and writes
	''' its slots only through GetField calls in the typed properties.
	''' </summary>
	Private Class MyFields

		Private _Cod_pb As UAUADODB.Field
		Private _Seq_pb As UAUADODB.Field
		Private _Descr_pb As UAUADODB.Field
		Private _Tipo_pb As UAUADODB.Field
		Private _Valor_pb As UAUADODB.Field
		Private _Moeda_pb As UAUADODB.Field
		Private _Codigo_pb As UAUADODB.Field
		Private _Anexos_pb As UAUADODB.Field

		Public Property Cod_pb() As UAUADODB.Field
			Get
				Return _Cod_pb
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Cod_pb = value
			End Set
		End Property

		Public Property Seq_pb() As UAUADODB.Field
			Get
				Return _Seq_pb
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Seq_pb = value
			End Set
		End Property

		Public Property Descr_pb() As UAUADODB.Field
			Get
				Return _Descr_pb
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Descr_pb = value
			End Set
		End Property

		Public Property Tipo_pb() As UAUADODB.Field
			Get
				Return _Tipo_pb
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Tipo_pb = value
			End Set
		End Property

		Public Property Valor_pb() As UAUADODB.Field
			Get
				Return _Valor_pb
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Valor_pb = value
			End Set
		End Property

		Public Property Moeda_pb() As UAUADODB.Field
			Get
				Return _Moeda_pb
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Moeda_pb = value
			End Set
		End Property

		Public Property Codigo_pb() As UAUADODB.Field
			Get
				Return _Codigo_pb
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Codigo_pb = value
			End Set
		End Property

		Public Property Anexos_pb() As UAUADODB.Field
			Get
				Return _Anexos_pb
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Anexos_pb = value
			End Set
		End Property

	End Class
#End Region


#Region "Properties"

	''' <summary>
	''' A Static local in an instance method lives per entity instance. Each entity therefore
	''' creates one PesBemColumnNames on its first call and returns that same object afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As PesBemColumnNames
		Static aip As PesBemColumnNames
		If aip Is Nothing Then
			aip = New PesBemColumnNames()
		End If
		Return aip
	End Function

	''' <summary>
	''' Reads and writes the current row through GetField with the cached slot and the column name.
	''' The typed getters do no null test of their own; the s_ properties below are the way to test
	''' for null or set it.
	''' </summary>
	Public Overridable Property Cod_pb As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Cod_pb, ColumnNames.Cod_pb))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.Cod_pb, ColumnNames.Cod_pb), Value)
		End Set
	End Property

	Public Overridable Property Seq_pb As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Seq_pb, ColumnNames.Seq_pb))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Seq_pb, ColumnNames.Seq_pb), Value)
		End Set
	End Property

	Public Overridable Property Descr_pb As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descr_pb, ColumnNames.Descr_pb))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Descr_pb, ColumnNames.Descr_pb), Value)
		End Set
	End Property

	Public Overridable Property Tipo_pb As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Tipo_pb, ColumnNames.Tipo_pb))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Tipo_pb, ColumnNames.Tipo_pb), Value)
		End Set
	End Property

	Public Overridable Property Valor_pb As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor_pb, ColumnNames.Valor_pb))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.Valor_pb, ColumnNames.Valor_pb), Value)
		End Set
	End Property

	Public Overridable Property Moeda_pb As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Moeda_pb, ColumnNames.Moeda_pb))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Moeda_pb, ColumnNames.Moeda_pb), Value)
		End Set
	End Property

	Public Overridable Property Codigo_pb As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Codigo_pb, ColumnNames.Codigo_pb))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Codigo_pb, ColumnNames.Codigo_pb), Value)
		End Set
	End Property

	Public Overridable Property Anexos_pb As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_pb, ColumnNames.Anexos_pb))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Anexos_pb, ColumnNames.Anexos_pb), Value)
		End Set
	End Property


	''' <summary>
	''' String form of the column. A null column reads as an empty string. Assigning an empty
	''' string, or Nothing, which VB string equality treats as empty, sets the column null. Any
	''' other text is converted by SetIntegerAsString and stored through the typed Cod_pb property.
	''' </summary>
	Public Overridable Property s_Cod_pb As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Cod_pb) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Cod_pb, ColumnNames.Cod_pb))
		End Get
		Set
			' Example: s_Cod_pb = "" nulls the column, and a later read of s_Cod_pb returns "".
			' s_Cod_pb = "42" stores 42 through Cod_pb and reads back through GetIntegerAsString.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Cod_pb)
			Else
				Me.Cod_pb = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Same null-as-empty rule as s_Cod_pb, with the conversion going through the byte helpers.
	''' </summary>
	Public Overridable Property s_Seq_pb As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Seq_pb) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.Seq_pb, ColumnNames.Seq_pb))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Seq_pb)
			Else
				Me.Seq_pb = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' For the string columns an empty string is never stored as text: the setter always turns it
	''' into a null column, and a null always reads back as an empty string.
	''' </summary>
	Public Overridable Property s_Descr_pb As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Descr_pb) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_pb, ColumnNames.Descr_pb))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Descr_pb)
			Else
				Me.Descr_pb = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Tipo_pb As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Tipo_pb) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_pb, ColumnNames.Tipo_pb))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Tipo_pb)
			Else
				Me.Tipo_pb = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' The text is turned into a Double by SetDoubleAsString before Valor_pb stores it; how the
	''' text is parsed is left to that base helper.
	''' </summary>
	Public Overridable Property s_Valor_pb As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Valor_pb) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_pb, ColumnNames.Valor_pb))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Valor_pb)
			Else
				Me.Valor_pb = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Moeda_pb As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Moeda_pb) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Moeda_pb, ColumnNames.Moeda_pb))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Moeda_pb)
			Else
				Me.Moeda_pb = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Codigo_pb As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Codigo_pb) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Codigo_pb, ColumnNames.Codigo_pb))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Codigo_pb)
			Else
				Me.Codigo_pb = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Anexos_pb As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Anexos_pb) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_pb, ColumnNames.Anexos_pb))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Anexos_pb)
			Else
				Me.Anexos_pb = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

#End Region

#Region "Where Clause Property"
	''' <summary>
	''' One WhereClause per entity, created on first use, so its cached conditions persist across
	''' reads of Where until WhereClauseReset.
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

#Region "Aggregate Clause Property"
	''' <summary>
	''' One AggregateClause per entity, created on first use, so its cached aggregates persist until
	''' AggregateClauseReset.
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
	''' The column list and placeholders come from the parameters CreateParameters appends, with @
	''' removed from each name. ADO binds ? placeholders by position, so the parameter order decides
	''' which value lands in which column.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim insCommand As UAUADODB.Command = New UAUADODB.CommandClass
		Dim sql As StringBuilder = New StringBuilder
		Dim values As StringBuilder = New StringBuilder

		insCommand.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(insCommand)
		Dim p As UAUADODB.Parameter

		For Each p In insCommand.Parameters
			sql.Append("[")
			sql.Append(p.Name.Replace("@", ""))
			sql.Append("],")
			values.Append("?,")
		Next
		' ToString(0, Length - 1) drops the trailing comma that each loop pass adds. With the
		' eight parameters this gives
		' ([Cod_pb],[Seq_pb],[Descr_pb],[Tipo_pb],[Valor_pb],[Moeda_pb],[Codigo_pb],[Anexos_pb])
		' and eight ? marks.
		insCommand.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sql.ToString(0, sql.Length - 1), values.ToString(0, values.Length - 1))
		Return insCommand

	End Function

	''' <summary>
	''' All eight parameters are appended before GetSQLUpdate is called, because the statement text
	''' is built from that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim updCommand As UAUADODB.Command = New UAUADODB.CommandClass

		updCommand.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(updCommand)

		updCommand.CommandText = MyBase.GetSQLUpdate(updCommand.Parameters)

		Return updCommand

	End Function

	''' <summary>
	''' Only the two key parameters are appended, Cod_pb then Seq_pb. The declaration text from
	''' CriaDeclaracaoParametros comes first, followed by the DELETE with the key condition from
	''' GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim delCommand As UAUADODB.Command = New UAUADODB.CommandClass

		delCommand.CommandType = CommandTypeEnum.adCmdText
		delCommand.Parameters.Append(_PesBem.Parameters.Cod_pb)
		delCommand.Parameters.Append(_PesBem.Parameters.Seq_pb)

		delCommand.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(delCommand)

		delCommand.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

		Return delCommand

	End Function


	''' <summary>
	''' This order is the column order of the INSERT text and the order GetSQLUpdate receives.
	''' Adding a column means adding it here, in Parameters and in ColumnNames together.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(_PesBem.Parameters.Cod_pb)
		cmd.Parameters.Append(_PesBem.Parameters.Seq_pb)
		cmd.Parameters.Append(_PesBem.Parameters.Descr_pb)
		cmd.Parameters.Append(_PesBem.Parameters.Tipo_pb)
		cmd.Parameters.Append(_PesBem.Parameters.Valor_pb)
		cmd.Parameters.Append(_PesBem.Parameters.Moeda_pb)
		cmd.Parameters.Append(_PesBem.Parameters.Codigo_pb)
		cmd.Parameters.Append(_PesBem.Parameters.Anexos_pb)

	End Sub

	''' <summary>
	''' Names the same two key columns, in the same order, that LoadByPrimaryKey and
	''' GetDeleteCommand supply as parameters.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Cod_pb", "Seq_pb"}
	End Function

	''' <summary>
	''' Positions the current row by a zero-based index. Every branch starts from Rewind, so the
	''' number of moves grows with the index.
	''' </summary>
	Public Overloads Sub Item(ByVal Index As Integer)
		' An index at or past RowCount steps RowCount - 1 times from the first row. With 5
		' rows, Item(9) moves four times and ends on the last row.
		If Index >= Me.RowCount Then

			Me.Rewind()
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next

		ElseIf Index <= 0 Then

			' Zero or any negative index stays on the first row.
			Me.Rewind()

		Else

			' Moves Index times from the first row, so Item(2) lands on the third row.
			Me.Rewind()
			For i As Integer = 0 To Index - 1
				Me.MoveNext()
			Next

		End If
	End Sub


	''' <summary>
	''' The proxy is created and handed to Query.SetJoins only once. Later reads return the same
	''' proxy, so joins added through it stay registered with the query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property
	Private _joins As JoinsProxy = Nothing

#Region "Joins Proxy Class"
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Wraps the stored JoinParameter in a new JoinClause on each lookup, or returns Nothing
		''' for an unknown alias. Because the wrapper is new each time, its cached conditions start
		''' empty, but TearOff finds existing conditions by key, so earlier ones are still reused.
		''' </summary>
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

#Region "Where Clause Class"
	''' <summary>
	''' 	Clase para Joins
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause

		''' <summary>
		''' Both result-column methods only forward to the wrapped JoinParameter; the JoinClause
		''' itself keeps no state for them.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the join parameter's conditions and the cached per-column ones together. Later
		''' column reads then go back through TearOff and register fresh conditions, instead of
		''' returning conditions no longer in the list.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Cod_pb_J = Nothing
			_Seq_pb_J = Nothing
			_Descr_pb_J = Nothing
			_Tipo_pb_J = Nothing
			_Valor_pb_J = Nothing
			_Moeda_pb_J = Nothing
			_Codigo_pb_J = Nothing
			_Anexos_pb_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim columnKey As String
			If FromJoinClause Is Nothing Then
				columnKey = ColumnParameter.Name.Replace("@", "")
			Else
				columnKey = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			Dim cond As JoinCondition
			If Me._joinparameter.JoinConditions.ContainsKey(columnKey) Then
				cond = Me._joinparameter.JoinConditions(columnKey)
			Else
				cond = New JoinCondition(columnKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(cond)
			End If
			Return cond
		End Function

		''' <summary>
		''' Unlike the where and aggregate tear-offs, each property first looks the column up in
		''' JoinConditions. It creates and adds an Equal condition only when none exists, so
		''' repeated reads return a single condition per column. Its keys are bare column names, the
		''' same keys AddJoinCondition uses when FromJoinClause is Nothing, so both paths share one
		''' condition for a given column.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Cod_pb() As JoinCondition
				Get
					Dim cond As JoinCondition
					If _clause.JoinConditions.ContainsKey(_PesBem.ColumnNames.Cod_pb) Then
						cond = _clause.JoinConditions(_PesBem.ColumnNames.Cod_pb)
					Else
						cond = New JoinCondition(_PesBem.ColumnNames.Cod_pb, _PesBem.Parameters.Cod_pb, "", WhereParameter.Operand.Equal, False, Nothing, "PesBem")
						Me._clause.AddJoinCondition(cond)
					End If
					Return cond
				End Get
			End Property

			Public ReadOnly Property Seq_pb() As JoinCondition
				Get
					Dim cond As JoinCondition
					If _clause.JoinConditions.ContainsKey(_PesBem.ColumnNames.Seq_pb) Then
						cond = _clause.JoinConditions(_PesBem.ColumnNames.Seq_pb)
					Else
						cond = New JoinCondition(_PesBem.ColumnNames.Seq_pb, _PesBem.Parameters.Seq_pb, "", WhereParameter.Operand.Equal, False, Nothing, "PesBem")
						Me._clause.AddJoinCondition(cond)
					End If
					Return cond
				End Get
			End Property

			Public ReadOnly Property Descr_pb() As JoinCondition
				Get
					Dim cond As JoinCondition
					If _clause.JoinConditions.ContainsKey(_PesBem.ColumnNames.Descr_pb) Then
						cond = _clause.JoinConditions(_PesBem.ColumnNames.Descr_pb)
					Else
						cond = New JoinCondition(_PesBem.ColumnNames.Descr_pb, _PesBem.Parameters.Descr_pb, "", WhereParameter.Operand.Equal, False, Nothing, "PesBem")
						Me._clause.AddJoinCondition(cond)
					End If
					Return cond
				End Get
			End Property

			Public ReadOnly Property Tipo_pb() As JoinCondition
				Get
					Dim cond As JoinCondition
					If _clause.JoinConditions.ContainsKey(_PesBem.ColumnNames.Tipo_pb) Then
						cond = _clause.JoinConditions(_PesBem.ColumnNames.Tipo_pb)
					Else
						cond = New JoinCondition(_PesBem.ColumnNames.Tipo_pb, _PesBem.Parameters.Tipo_pb, "", WhereParameter.Operand.Equal, False, Nothing, "PesBem")
						Me._clause.AddJoinCondition(cond)
					End If
					Return cond
				End Get
			End Property

			Public ReadOnly Property Valor_pb() As JoinCondition
				Get
					Dim cond As JoinCondition
					If _clause.JoinConditions.ContainsKey(_PesBem.ColumnNames.Valor_pb) Then
						cond = _clause.JoinConditions(_PesBem.ColumnNames.Valor_pb)
					Else
						cond = New JoinCondition(_PesBem.ColumnNames.Valor_pb, _PesBem.Parameters.Valor_pb, "", WhereParameter.Operand.Equal, False, Nothing, "PesBem")
						Me._clause.AddJoinCondition(cond)
					End If
					Return cond
				End Get
			End Property

			Public ReadOnly Property Moeda_pb() As JoinCondition
				Get
					Dim cond As JoinCondition
					If _clause.JoinConditions.ContainsKey(_PesBem.ColumnNames.Moeda_pb) Then
						cond = _clause.JoinConditions(_PesBem.ColumnNames.Moeda_pb)
					Else
						cond = New JoinCondition(_PesBem.ColumnNames.Moeda_pb, _PesBem.Parameters.Moeda_pb, "", WhereParameter.Operand.Equal, False, Nothing, "PesBem")
						Me._clause.AddJoinCondition(cond)
					End If
					Return cond
				End Get
			End Property

			Public ReadOnly Property Codigo_pb() As JoinCondition
				Get
					Dim cond As JoinCondition
					If _clause.JoinConditions.ContainsKey(_PesBem.ColumnNames.Codigo_pb) Then
						cond = _clause.JoinConditions(_PesBem.ColumnNames.Codigo_pb)
					Else
						cond = New JoinCondition(_PesBem.ColumnNames.Codigo_pb, _PesBem.Parameters.Codigo_pb, "", WhereParameter.Operand.Equal, False, Nothing, "PesBem")
						Me._clause.AddJoinCondition(cond)
					End If
					Return cond
				End Get
			End Property

			Public ReadOnly Property Anexos_pb() As JoinCondition
				Get
					Dim cond As JoinCondition
					If _clause.JoinConditions.ContainsKey(_PesBem.ColumnNames.Anexos_pb) Then
						cond = _clause.JoinConditions(_PesBem.ColumnNames.Anexos_pb)
					Else
						cond = New JoinCondition(_PesBem.ColumnNames.Anexos_pb, _PesBem.Parameters.Anexos_pb, "", WhereParameter.Operand.Equal, False, Nothing, "PesBem")
						Me._clause.AddJoinCondition(cond)
					End If
					Return cond
				End Get
			End Property


			Private _clause As JoinParameter
		End Class

		''' <summary>
		''' The clause only wraps the JoinParameter; all conditions and result columns live in that
		''' parameter.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub

		''' <summary>
		''' Created once per JoinClause, around the same JoinParameter the clause wraps.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Per-column caches; only ClearJoinConditions resets them.
		''' </summary>
		Private _Cod_pb_J As JoinCondition = Nothing
		Private _Seq_pb_J As JoinCondition = Nothing
		Private _Descr_pb_J As JoinCondition = Nothing
		Private _Tipo_pb_J As JoinCondition = Nothing
		Private _Valor_pb_J As JoinCondition = Nothing
		Private _Moeda_pb_J As JoinCondition = Nothing
		Private _Codigo_pb_J As JoinCondition = Nothing
		Private _Anexos_pb_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter


		''' <summary>
		''' Cached after the first read. Since TearOff already reuses conditions by key, the cache
		''' saves the lookup rather than preventing duplicates.
		''' </summary>
		Public ReadOnly Property Cod_pb() As JoinCondition
			Get
				If _Cod_pb_J Is Nothing Then
					_Cod_pb_J = TearOff.Cod_pb
				End If
				Return _Cod_pb_J
			End Get
		End Property

		Public ReadOnly Property Seq_pb() As JoinCondition
			Get
				If _Seq_pb_J Is Nothing Then
					_Seq_pb_J = TearOff.Seq_pb
				End If
				Return _Seq_pb_J
			End Get
		End Property

		Public ReadOnly Property Descr_pb() As JoinCondition
			Get
				If _Descr_pb_J Is Nothing Then
					_Descr_pb_J = TearOff.Descr_pb
				End If
				Return _Descr_pb_J
			End Get
		End Property

		Public ReadOnly Property Tipo_pb() As JoinCondition
			Get
				If _Tipo_pb_J Is Nothing Then
					_Tipo_pb_J = TearOff.Tipo_pb
				End If
				Return _Tipo_pb_J
			End Get
		End Property

		Public ReadOnly Property Valor_pb() As JoinCondition
			Get
				If _Valor_pb_J Is Nothing Then
					_Valor_pb_J = TearOff.Valor_pb
				End If
				Return _Valor_pb_J
			End Get
		End Property

		Public ReadOnly Property Moeda_pb() As JoinCondition
			Get
				If _Moeda_pb_J Is Nothing Then
					_Moeda_pb_J = TearOff.Moeda_pb
				End If
				Return _Moeda_pb_J
			End Get
		End Property

		Public ReadOnly Property Codigo_pb() As JoinCondition
			Get
				If _Codigo_pb_J Is Nothing Then
					_Codigo_pb_J = TearOff.Codigo_pb
				End If
				Return _Codigo_pb_J
			End Get
		End Property

		Public ReadOnly Property Anexos_pb() As JoinCondition
			Get
				If _Anexos_pb_J Is Nothing Then
					_Anexos_pb_J = TearOff.Anexos_pb
				End If
				Return _Anexos_pb_J
			End Get
		End Property

	End Class
#End Region

	''' <summary>
	''' Runs before AddNew, Insert and Alter. It delegates to ValidaDadosNotNull, and the bare Throw
	''' rethrows any exception with its original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objPesBemInfo As PesBemInfo)

		Try

			ValidaDadosNotNull(objPesBemInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal Cod_pb As Integer, ByVal Seq_pb As Byte)

	End Sub

	Private Sub ValidaDadosNotNull(ByVal objPesBemInfo As PesBemInfo)

		Dim mensagem As String = ""

		Try

			If mensagem <> "" Then
				Throw New ExceptionValoresInvalidos("", mensagem)
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Fills a row from a PesBemInfo. When rows are loaded, it first searches for the key with
	''' FindByPrimaryKey and reuses the row found; it adds a new row only when the search ends at
	''' EOF. With no rows loaded it always adds. Every column is then written, and a column that is
	''' null in the info object is set null rather than keeping its old value.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objPesBemInfo As PesBemInfo)

		Try

			ValidaDados(objPesBemInfo)
			If Me.RowCount <> 0 Then

				' Example: with rows loaded and key (7, 1) present, the found row is overwritten
				' in place; with (7, 2) absent, the view is at EOF and a new row is added.
				MyBase.FindByPrimaryKey(objPesBemInfo)

				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' The key columns are copied without a null test, unlike every other column below.
			Me.Cod_pb = objPesBemInfo.Cod_pb
			Me.Seq_pb = objPesBemInfo.Seq_pb
			If objPesBemInfo.IsColumnNull(objPesBemInfo.ColumnNames().[Descr_pb]) Then
				MyBase.SetColumnNull(objPesBemInfo.ColumnNames().[Descr_pb])
			Else
				Me.Descr_pb = objPesBemInfo.Descr_pb
			End If
			If objPesBemInfo.IsColumnNull(objPesBemInfo.ColumnNames().[Tipo_pb]) Then
				MyBase.SetColumnNull(objPesBemInfo.ColumnNames().[Tipo_pb])
			Else
				Me.Tipo_pb = objPesBemInfo.Tipo_pb
			End If
			If objPesBemInfo.IsColumnNull(objPesBemInfo.ColumnNames().[Valor_pb]) Then
				MyBase.SetColumnNull(objPesBemInfo.ColumnNames().[Valor_pb])
			Else
				Me.Valor_pb = objPesBemInfo.Valor_pb
			End If
			If objPesBemInfo.IsColumnNull(objPesBemInfo.ColumnNames().[Moeda_pb]) Then
				MyBase.SetColumnNull(objPesBemInfo.ColumnNames().[Moeda_pb])
			Else
				Me.Moeda_pb = objPesBemInfo.Moeda_pb
			End If
			If objPesBemInfo.IsColumnNull(objPesBemInfo.ColumnNames().[Codigo_pb]) Then
				MyBase.SetColumnNull(objPesBemInfo.ColumnNames().[Codigo_pb])
			Else
				Me.Codigo_pb = objPesBemInfo.Codigo_pb
			End If
			If objPesBemInfo.IsColumnNull(objPesBemInfo.ColumnNames().[Anexos_pb]) Then
				MyBase.SetColumnNull(objPesBemInfo.ColumnNames().[Anexos_pb])
			Else
				Me.Anexos_pb = objPesBemInfo.Anexos_pb
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates, then hands the whole info object to the base Insert.
	''' </summary>
	Public Overloads Sub Insert(ByVal objPesBemInfo As PesBemInfo)

		Try

			ValidaDados(objPesBemInfo)
			MyBase.Insert(objPesBemInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates, then hands the whole info object to the base Alter.
	''' </summary>
	Public Overloads Sub Alter(ByVal objPesBemInfo As PesBemInfo)

		Try

			ValidaDados(objPesBemInfo)
			MyBase.Alter(objPesBemInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Builds an info object holding only the key and passes it to the PesBemInfo overload, which
	''' does the delete.
	''' </summary>
	Public Overloads Sub Delete(ByVal Cod_pb As Integer, ByVal Seq_pb As Byte)
		Try

			ValidaDELETE(Cod_pb, Seq_pb)
			Dim objPesBemInfo As PesBemInfo = New PesBemInfo()
			objPesBemInfo.Cod_pb = Cod_pb
			objPesBemInfo.Seq_pb = Seq_pb
			Me.Delete(objPesBemInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' After the base Delete, the matching row in a loaded set, if found, is removed from
	''' DefaultView and accepted for the current record only. Position and filter are saved before
	''' the search and restored after it, so the caller's current row and filter are as before.
	''' </summary>
	Public Overloads Sub Delete(ByVal objPesBemInfo As PesBemInfo)
		Try

			ValidaDELETE(objPesBemInfo.Cod_pb, objPesBemInfo.Seq_pb)
			MyBase.Delete(objPesBemInfo)
			' With no rows loaded there is nothing in memory to remove, so the search is skipped.
			If Me.RowCount <> 0 Then
				MyBase.ArmazenarPosicaoEFiltro()
				' A fresh key-only info object is used for the search, so only the two key values
				' decide which row is found.
				Dim validade As PesBemInfo = New PesBemInfo()
				validade.Cod_pb = objPesBemInfo.Cod_pb
				validade.Seq_pb = objPesBemInfo.Seq_pb
				MyBase.FindByPrimaryKey(validade)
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

	''' <summary>
	''' Null tests here use literal column names equal to the ColumnNames constants, so a rename
	''' must change both places.
	''' </summary>
	Public Function GetInfoData() As PesBemInfo
		Dim objPesBemInfo As PesBemInfo = New PesBemInfo

		' An empty PesBemInfo comes back when EOF or BOF is true, that is, when there is no
		' current row. Otherwise the current row's key and non-null columns are copied, and
		' null columns stay unset on the result.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objPesBemInfo.Cod_pb = Cod_pb
			objPesBemInfo.Seq_pb = Seq_pb
			If Not MyBase.IsColumnNull("Descr_pb") Then
				objPesBemInfo.Descr_pb = Descr_pb
			End If
			If Not MyBase.IsColumnNull("Tipo_pb") Then
				objPesBemInfo.Tipo_pb = Tipo_pb
			End If
			If Not MyBase.IsColumnNull("Valor_pb") Then
				objPesBemInfo.Valor_pb = Valor_pb
			End If
			If Not MyBase.IsColumnNull("Moeda_pb") Then
				objPesBemInfo.Moeda_pb = Moeda_pb
			End If
			If Not MyBase.IsColumnNull("Codigo_pb") Then
				objPesBemInfo.Codigo_pb = Codigo_pb
			End If
			If Not MyBase.IsColumnNull("Anexos_pb") Then
				objPesBemInfo.Anexos_pb = Anexos_pb
			End If
		End If

		Return objPesBemInfo
	End Function

	''' <summary>
	''' A COM-visible copy of ColumnNames, which is hidden from COM. Each property returns the
	''' matching constant, and ColumnNamesCOM hands out one instance per entity.
	''' </summary>
	<ComClass()>
	Public Class PesBemColumnNames

		Public Sub New()
			MyBase.New()
		End Sub

		Public ReadOnly Property Cod_pb() As String
			Get
				Return ColumnNames.Cod_pb
			End Get
		End Property

		Public ReadOnly Property Seq_pb() As String
			Get
				Return ColumnNames.Seq_pb
			End Get
		End Property

		Public ReadOnly Property Descr_pb() As String
			Get
				Return ColumnNames.Descr_pb
			End Get
		End Property

		Public ReadOnly Property Tipo_pb() As String
			Get
				Return ColumnNames.Tipo_pb
			End Get
		End Property

		Public ReadOnly Property Valor_pb() As String
			Get
				Return ColumnNames.Valor_pb
			End Get
		End Property

		Public ReadOnly Property Moeda_pb() As String
			Get
				Return ColumnNames.Moeda_pb
			End Get
		End Property

		Public ReadOnly Property Codigo_pb() As String
			Get
				Return ColumnNames.Codigo_pb
			End Get
		End Property

		Public ReadOnly Property Anexos_pb() As String
			Get
				Return ColumnNames.Anexos_pb
			End Get
		End Property

	End Class

End Class
