' Maps one database table, named by QuerySource, onto a recordset-backed entity built on
' SqlClientEntity. Typed properties read and write the current row's columns, and the matching s_
' string properties turn an empty string into a database null. The Where, Aggregate and Joins
' objects are created on first use and register their parameters with the shared Query object that
' the base class uses when building queries. The insert, update and delete commands are built from
' the same ordered parameter list; insert leaves out the identity column and reads the new key
' back through SCOPE_IDENTITY. The info-based AddNew, Insert, Alter and Delete methods validate
' first and then hand off to the base class, and Delete also drops the row from the locally loaded
' recordset.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' MustInherit, so callers work through a derived type. Every member below acts on whichever row is
''' current in the recordset the base class holds.
''' </summary>
Public MustInherit Class _PlanoSaudeProvDesc
	Inherits Talledex.UAU.DAL.SqlClientEntity

	Public Sub New() 
		' The table name is set once here. LoadAll, LoadByPrimaryKey, the generated INSERT, UPDATE
		' and DELETE text, and every where parameter use it, so changing it here retargets all of
		' them.
		Me.QuerySource = "PlanoSaudeProvDesc"
	End Sub

	''' <summary>
	''' Adds no behaviour of its own. The AddNew overload that takes an info object below adds
	''' validation and an existing-row lookup on top of this.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean

		' No parameters are needed because the statement has no placeholders.
		Dim listaParametros As ListDictionary = Nothing
		
		' Loads every row of the table with no filter or ordering. The Boolean is whatever
		' LoadFromSql reports.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal NumEvento_PlsPd As Integer) As Boolean

		' The list holds a single entry, keyed by a freshly created Parameter for the key column
		' and valued with the requested key.
		Dim listaParametros As ListDictionary = New ListDictionary()
		Dim where As String = ""
		
		listaParametros.Add(Parameters.NumEvento_PlsPd, NumEvento_PlsPd)
		
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
		' At this point where is still empty, so nothing is added after WHERE here. The
		' primary-key condition is taken from GetWherePrimaryKey on the next line and appended in
		' the return statement.
		strSQL = strSQL + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where 
		where = Me.GetWherePrimaryKey()
		
		' Final text is the generated parameter prefix, then the SELECT, then the key condition.
		' Its result depends on the same key-column parameter that was put into listaParametros
		' above.
		Return MyBase.LoadFromSql(strSQL + where, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Created on the first call to ColumnNamesCOM and then reused, so COM callers get the same
	''' names object each time.
	''' </summary>
	Dim m_Parameters As PlanoSaudeProvDescColumnNames 
	Public Function ColumnNamesCOM() As PlanoSaudeProvDescColumnNames
		If m_Parameters Is Nothing Then
			m_Parameters = New PlanoSaudeProvDescColumnNames()
		End If

		Return m_Parameters
	End Function

	''' <summary>
	''' Holds one Field slot per column. Each property hands its slot to GetField together with the
	''' column name, so every column needs an entry both here and in MyFields.
	''' </summary>
	Private fields As MyFields = new MyFields()

	''' <summary>
	''' Identity and sole primary-key column, as GetIdentityField and GetPrimaryKeyFields report.
	''' AddNew(info) never assigns it.
	''' </summary>
	Public Overridable Property NumEvento_PlsPd() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumEvento_PlsPd, "NumEvento_PlsPd"))
		End Get
		Set(Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumEvento_PlsPd, "NumEvento_PlsPd"), Value)
		End Set
	End Property

	Public Overridable Property CodPls_PlsPd() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodPls_PlsPd, "CodPls_PlsPd"))
		End Get
		Set(Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CodPls_PlsPd, "CodPls_PlsPd"), Value)
		End Set
	End Property

	''' <summary>
	''' Short maps to the SmallInt parameter declared in Parameters, so the typed accessors and the
	''' command parameters agree on width.
	''' </summary>
	Public Overridable Property CodProvDescPD_PlsPd() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.CodProvDescPD_PlsPd, "CodProvDescPD_PlsPd"))
		End Get
		Set(Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.CodProvDescPD_PlsPd, "CodProvDescPD_PlsPd"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte maps to the TinyInt parameter, so only values 0 to 255 can be stored through this
	''' property.
	''' </summary>
	Public Overridable Property Tipo_PlsPd() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Tipo_PlsPd, "Tipo_PlsPd"))
		End Get
		Set(Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Tipo_PlsPd, "Tipo_PlsPd"), Value)
		End Set
	End Property

	Public Overridable Property DataAlt_PlsPd() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_PlsPd, "DataAlt_PlsPd"))
		End Get
		Set(Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_PlsPd, "DataAlt_PlsPd"), Value)
		End Set
	End Property

	''' <summary>
	''' Stored as VarChar with size 8 in the matching parameter.
	''' </summary>
	Public Overridable Property UsrAlt_PlsPd() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_PlsPd, "UsrAlt_PlsPd"))
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_PlsPd, "UsrAlt_PlsPd"), Value)
		End Set
	End Property

	Public Overridable Property CodProvDescFer_PlsPd() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.CodProvDescFer_PlsPd, "CodProvDescFer_PlsPd"))
		End Get
		Set(Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.CodProvDescFer_PlsPd, "CodProvDescFer_PlsPd"), Value)
		End Set
	End Property

	''' <summary>
	''' The s_ properties give a string view that can show null. The getter returns an empty string
	''' when the column is null instead of converting, and the setter turns an empty string into a
	''' null.
	''' </summary>
	Public Overridable Property s_NumEvento_PlsPd() As String
		Get
			If MyBase.IsColumnNull("NumEvento_PlsPd") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEvento_PlsPd, "NumEvento_PlsPd"))
			End If
		End Get
		Set(Value As String)
			' VB string equality treats Nothing as equal to an empty string, so assigning Nothing
			' also nulls the column.
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumEvento_PlsPd")
			Else
				' A non-empty value is converted by SetIntegerAsString and then goes through the
				' typed property. For example, "42" ends up as the integer 42 via
				' NumEvento_PlsPd's setter.
				Me.NumEvento_PlsPd = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodPls_PlsPd() As String
		Get
			If MyBase.IsColumnNull("CodPls_PlsPd") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPls_PlsPd, "CodPls_PlsPd"))
			End If
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodPls_PlsPd")
			Else
				Me.CodPls_PlsPd = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodProvDescPD_PlsPd() As String
		Get
			If MyBase.IsColumnNull("CodProvDescPD_PlsPd") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.CodProvDescPD_PlsPd, "CodProvDescPD_PlsPd"))
			End If
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodProvDescPD_PlsPd")
			Else
				Me.CodProvDescPD_PlsPd = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tipo_PlsPd() As String
		Get
			If MyBase.IsColumnNull("Tipo_PlsPd") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_PlsPd, "Tipo_PlsPd"))
			End If
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Tipo_PlsPd")
			Else
				Me.Tipo_PlsPd = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same null mapping as the other s_ properties. Here the non-empty text is converted with
	''' SetDateTimeAsString before being assigned.
	''' </summary>
	Public Overridable Property s_DataAlt_PlsPd() As String
		Get
			If MyBase.IsColumnNull("DataAlt_PlsPd") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_PlsPd, "DataAlt_PlsPd"))
			End If
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataAlt_PlsPd")
			Else
				Me.DataAlt_PlsPd = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For this text column the null check still applies. An empty string stores null rather than
	''' an empty value.
	''' </summary>
	Public Overridable Property s_UsrAlt_PlsPd() As String
		Get
			If MyBase.IsColumnNull("UsrAlt_PlsPd") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_PlsPd, "UsrAlt_PlsPd"))
			End If
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("UsrAlt_PlsPd")
			Else
				Me.UsrAlt_PlsPd = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodProvDescFer_PlsPd() As String
		Get
			If MyBase.IsColumnNull("CodProvDescFer_PlsPd") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.CodProvDescFer_PlsPd, "CodProvDescFer_PlsPd"))
			End If
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodProvDescFer_PlsPd")
			Else
				Me.CodProvDescFer_PlsPd = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Every property here builds a new Parameter on each access instead of returning a shared one.
	''' Code that appends these to several commands therefore never shares parameter objects between
	''' them.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters
	
		Public Shared ReadOnly Property NumEvento_PlsPd() As UAUADODB.Parameter
			Get
				' Size 0 is passed for fixed-width types. Only UsrAlt_PlsPd passes a length.
				Return UAUADODBUtil.CriaADODBAParameter("@NumEvento_PlsPd", SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property CodPls_PlsPd() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPls_PlsPd", SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property CodProvDescPD_PlsPd() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodProvDescPD_PlsPd", SqlDbType.SmallInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Tipo_PlsPd() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_PlsPd", SqlDbType.TinyInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property DataAlt_PlsPd() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_PlsPd", SqlDbType.DateTime, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property UsrAlt_PlsPd() As UAUADODB.Parameter
			Get
				' Length 8 must agree with the column's declared width for values to bind at full
				' length.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_PlsPd", SqlDbType.VarChar, 8)
			End Get
		End Property
	
		Public Shared ReadOnly Property CodProvDescFer_PlsPd() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodProvDescFer_PlsPd", SqlDbType.SmallInt, 0)
			End Get
		End Property
	
	End Class

	''' <summary>
	''' Instance-property copy of the names in ColumnNames, handed out by ColumnNamesCOM.
	''' </summary>
	<ComClass()> _
	Public Class PlanoSaudeProvDescColumnNames
		Public ReadOnly Property NumEvento_PlsPd() As String
			Get
				Return "NumEvento_PlsPd"
			End Get
		End Property

		Public ReadOnly Property CodPls_PlsPd() As String
			Get
				Return "CodPls_PlsPd"
			End Get
		End Property

		Public ReadOnly Property CodProvDescPD_PlsPd() As String
			Get
				Return "CodProvDescPD_PlsPd"
			End Get
		End Property

		Public ReadOnly Property Tipo_PlsPd() As String
			Get
				Return "Tipo_PlsPd"
			End Get
		End Property

		Public ReadOnly Property DataAlt_PlsPd() As String
			Get
				Return "DataAlt_PlsPd"
			End Get
		End Property

		Public ReadOnly Property UsrAlt_PlsPd() As String
			Get
				Return "UsrAlt_PlsPd"
			End Get
		End Property

		Public ReadOnly Property CodProvDescFer_PlsPd() As String
			Get
				Return "CodProvDescFer_PlsPd"
			End Get
		End Property

	End Class

	''' <summary>
	''' Constants used by the where, aggregate and join builders and by GetInfoData. They must match
	''' the names passed to GetField in the typed properties.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const NumEvento_PlsPd As String = "NumEvento_PlsPd"
		Public Const CodPls_PlsPd As String = "CodPls_PlsPd"
		Public Const CodProvDescPD_PlsPd As String = "CodProvDescPD_PlsPd"
		Public Const Tipo_PlsPd As String = "Tipo_PlsPd"
		Public Const DataAlt_PlsPd As String = "DataAlt_PlsPd"
		Public Const UsrAlt_PlsPd As String = "UsrAlt_PlsPd"
		Public Const CodProvDescFer_PlsPd As String = "CodProvDescFer_PlsPd"
	End Class


	''' <summary>
	''' Auto-properties start as Nothing. Each slot is only ever passed to GetField by its matching
	''' property.
	''' </summary>
	Private Class MyFields
		Public Property NumEvento_PlsPd() As UAUADODB.Field
		Public Property CodPls_PlsPd() As UAUADODB.Field
		Public Property CodProvDescPD_PlsPd() As UAUADODB.Field
		Public Property Tipo_PlsPd() As UAUADODB.Field
		Public Property DataAlt_PlsPd() As UAUADODB.Field
		Public Property UsrAlt_PlsPd() As UAUADODB.Field
		Public Property CodProvDescFer_PlsPd() As UAUADODB.Field
	End Class

#Region "Where Clause"
	''' <summary>
	''' Reached through the entity's Where property. It pairs each column with a cached
	''' WhereParameter so that reading a column's property registers at most one condition with the
	''' entity's Query.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity) 
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created on first use and reused afterwards.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
			
		
			Public ReadOnly Property NumEvento_PlsPd() As WhereParameter
				Get
					' The condition is keyed by the constant column name, bound to a new typed
					' Parameter, and defaults to equality. The same object that was registered is
					' returned.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEvento_PlsPd, Parameters.NumEvento_PlsPd, WhereParameter.Operand.Equal)
					' The QuerySource is passed along with the parameter, which ties the condition
					' to this entity's table.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPls_PlsPd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPls_PlsPd, Parameters.CodPls_PlsPd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodProvDescPD_PlsPd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodProvDescPD_PlsPd, Parameters.CodProvDescPD_PlsPd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_PlsPd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_PlsPd, Parameters.Tipo_PlsPd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_PlsPd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_PlsPd, Parameters.DataAlt_PlsPd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_PlsPd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_PlsPd, Parameters.UsrAlt_PlsPd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodProvDescFer_PlsPd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodProvDescFer_PlsPd, Parameters.CodProvDescFer_PlsPd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class

		''' <summary>
		''' Caches the first TearOff result. Repeated reads return the already registered condition
		''' instead of adding another, until WhereClauseReset clears the cache.
		''' </summary>
		public ReadOnly Property NumEvento_PlsPd() As WhereParameter 
			Get
				If _NumEvento_PlsPd_W Is Nothing Then
					_NumEvento_PlsPd_W = TearOff.NumEvento_PlsPd
				End If
				Return _NumEvento_PlsPd_W
			End Get
		End Property

		public ReadOnly Property CodPls_PlsPd() As WhereParameter 
			Get
				If _CodPls_PlsPd_W Is Nothing Then
					_CodPls_PlsPd_W = TearOff.CodPls_PlsPd
				End If
				Return _CodPls_PlsPd_W
			End Get
		End Property

		public ReadOnly Property CodProvDescPD_PlsPd() As WhereParameter 
			Get
				If _CodProvDescPD_PlsPd_W Is Nothing Then
					_CodProvDescPD_PlsPd_W = TearOff.CodProvDescPD_PlsPd
				End If
				Return _CodProvDescPD_PlsPd_W
			End Get
		End Property

		public ReadOnly Property Tipo_PlsPd() As WhereParameter 
			Get
				If _Tipo_PlsPd_W Is Nothing Then
					_Tipo_PlsPd_W = TearOff.Tipo_PlsPd
				End If
				Return _Tipo_PlsPd_W
			End Get
		End Property

		public ReadOnly Property DataAlt_PlsPd() As WhereParameter 
			Get
				If _DataAlt_PlsPd_W Is Nothing Then
					_DataAlt_PlsPd_W = TearOff.DataAlt_PlsPd
				End If
				Return _DataAlt_PlsPd_W
			End Get
		End Property

		public ReadOnly Property UsrAlt_PlsPd() As WhereParameter 
			Get
				If _UsrAlt_PlsPd_W Is Nothing Then
					_UsrAlt_PlsPd_W = TearOff.UsrAlt_PlsPd
				End If
				Return _UsrAlt_PlsPd_W
			End Get
		End Property

		public ReadOnly Property CodProvDescFer_PlsPd() As WhereParameter 
			Get
				If _CodProvDescFer_PlsPd_W Is Nothing Then
					_CodProvDescFer_PlsPd_W = TearOff.CodProvDescFer_PlsPd
				End If
				Return _CodProvDescFer_PlsPd_W
			End Get
		End Property

		''' <summary>
		''' Both halves are needed. Clearing only the cache would leave old conditions in the Query.
		''' Flushing only the Query would leave these properties returning objects that are no
		''' longer registered, and they would not be added again.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumEvento_PlsPd_W = Nothing
		_CodPls_PlsPd_W = Nothing
		_CodProvDescPD_PlsPd_W = Nothing
		_Tipo_PlsPd_W = Nothing
		_DataAlt_PlsPd_W = Nothing
		_UsrAlt_PlsPd_W = Nothing
		_CodProvDescFer_PlsPd_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _NumEvento_PlsPd_W As WhereParameter = Nothing
		Private _CodPls_PlsPd_W As WhereParameter = Nothing
		Private _CodProvDescPD_PlsPd_W As WhereParameter = Nothing
		Private _Tipo_PlsPd_W As WhereParameter = Nothing
		Private _DataAlt_PlsPd_W As WhereParameter = Nothing
		Private _UsrAlt_PlsPd_W As WhereParameter = Nothing
		Private _CodProvDescFer_PlsPd_W As WhereParameter = Nothing

		Private _entity as BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' One WhereClause per entity, created on first access, so its cached conditions persist across
	''' calls until reset.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause =  New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	Private _whereClause as WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Same caching scheme as WhereClause, but for aggregate parameters. They are registered
	''' through AddAggregateParameter without the QuerySource.
	''' </summary>
	<ComVisible(False)> _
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

		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
			
		
			''' <summary>
			''' Like the where tear-off, each read creates and registers a new AggregateParameter.
			''' The cached properties on AggregateClause are what prevent duplicates.
			''' </summary>
			Public ReadOnly Property NumEvento_PlsPd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEvento_PlsPd, Parameters.NumEvento_PlsPd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPls_PlsPd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPls_PlsPd, Parameters.CodPls_PlsPd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodProvDescPD_PlsPd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodProvDescPD_PlsPd, Parameters.CodProvDescPD_PlsPd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_PlsPd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_PlsPd, Parameters.Tipo_PlsPd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_PlsPd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_PlsPd, Parameters.DataAlt_PlsPd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_PlsPd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_PlsPd, Parameters.UsrAlt_PlsPd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodProvDescFer_PlsPd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodProvDescFer_PlsPd, Parameters.CodProvDescFer_PlsPd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class

		''' <summary>
		''' The first read registers, and later reads return the cached parameter until
		''' AggregateClauseReset.
		''' </summary>
		public ReadOnly Property NumEvento_PlsPd() As AggregateParameter 
			Get
				If _NumEvento_PlsPd_W Is Nothing Then
					_NumEvento_PlsPd_W = TearOff.NumEvento_PlsPd
				End If
				Return _NumEvento_PlsPd_W
			End Get
		End Property

		public ReadOnly Property CodPls_PlsPd() As AggregateParameter 
			Get
				If _CodPls_PlsPd_W Is Nothing Then
					_CodPls_PlsPd_W = TearOff.CodPls_PlsPd
				End If
				Return _CodPls_PlsPd_W
			End Get
		End Property

		public ReadOnly Property CodProvDescPD_PlsPd() As AggregateParameter 
			Get
				If _CodProvDescPD_PlsPd_W Is Nothing Then
					_CodProvDescPD_PlsPd_W = TearOff.CodProvDescPD_PlsPd
				End If
				Return _CodProvDescPD_PlsPd_W
			End Get
		End Property

		public ReadOnly Property Tipo_PlsPd() As AggregateParameter 
			Get
				If _Tipo_PlsPd_W Is Nothing Then
					_Tipo_PlsPd_W = TearOff.Tipo_PlsPd
				End If
				Return _Tipo_PlsPd_W
			End Get
		End Property

		public ReadOnly Property DataAlt_PlsPd() As AggregateParameter 
			Get
				If _DataAlt_PlsPd_W Is Nothing Then
					_DataAlt_PlsPd_W = TearOff.DataAlt_PlsPd
				End If
				Return _DataAlt_PlsPd_W
			End Get
		End Property

		public ReadOnly Property UsrAlt_PlsPd() As AggregateParameter 
			Get
				If _UsrAlt_PlsPd_W Is Nothing Then
					_UsrAlt_PlsPd_W = TearOff.UsrAlt_PlsPd
				End If
				Return _UsrAlt_PlsPd_W
			End Get
		End Property

		public ReadOnly Property CodProvDescFer_PlsPd() As AggregateParameter 
			Get
				If _CodProvDescFer_PlsPd_W Is Nothing Then
					_CodProvDescFer_PlsPd_W = TearOff.CodProvDescFer_PlsPd
				End If
				Return _CodProvDescFer_PlsPd_W
			End Get
		End Property

		''' <summary>
		''' Clears the cache and flushes the Query's aggregate list together, for the same reason as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumEvento_PlsPd_W = Nothing
		_CodPls_PlsPd_W = Nothing
		_CodProvDescPD_PlsPd_W = Nothing
		_Tipo_PlsPd_W = Nothing
		_DataAlt_PlsPd_W = Nothing
		_UsrAlt_PlsPd_W = Nothing
		_CodProvDescFer_PlsPd_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _NumEvento_PlsPd_W As AggregateParameter = Nothing
		Private _CodPls_PlsPd_W As AggregateParameter = Nothing
		Private _CodProvDescPD_PlsPd_W As AggregateParameter = Nothing
		Private _Tipo_PlsPd_W As AggregateParameter = Nothing
		Private _DataAlt_PlsPd_W As AggregateParameter = Nothing
		Private _UsrAlt_PlsPd_W As AggregateParameter = Nothing
		Private _CodProvDescFer_PlsPd_W As AggregateParameter = Nothing

		Private _entity as BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Created once per entity on first access.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause =  New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause as AggregateClause = Nothing
#End Region	

	''' <summary>
	''' Builds a positional INSERT followed by a SELECT that assigns SCOPE_IDENTITY to the last
	''' placeholder. Because "?" placeholders bind in collection order, the parameter order set by
	''' CreateParameters decides which value lands in which column.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()
		Dim strInsert As New System.Text.StringBuilder()
		Dim strValues As New System.Text.StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
	
		' CreateParameters always appends six non-key parameters before the key. For example, this
		' loop yields
		' "[CodPls_PlsPd],[CodProvDescPD_PlsPd],[Tipo_PlsPd],[DataAlt_PlsPd],[UsrAlt_PlsPd],[CodProvDescFer_PlsPd],"
		' and "?,?,?,?,?,?,". The trailing commas are cut when the text is formatted.
		For Each p As UAUADODB.Parameter In cmd.Parameters
			' The identity column is left out of the column list, so the database assigns its
			' value.
			If p.Name <> Parameters.NumEvento_PlsPd.Name Then	
				' A parameter name without the "@" is used as the column name, so the names in
				' Parameters must equal the table's columns.
				strInsert.Append("[" & p.Name.Replace("@", "") & "],")
				strValues.Append("?,")
			End If
		Next
		
		Dim p_identity_temp As UAUADODB.Parameter = New UAUADODB.ParameterClass()
		' The key parameter is last in the collection and matches the final "?" in the SELECT.
		' Making it an output parameter is how the new identity value comes back to the caller.
		cmd.Parameters.Item(Parameters.NumEvento_PlsPd.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
		
		' ToString(0, Length - 1) drops the last comma from each list. With six columns, that
		' leaves six names and six placeholders.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " + _
		" SELECT {3} = SCOPE_IDENTITY()  ", 
		Me.QuerySource, 
		strInsert.ToString(0,strInsert.Length-1),
		strValues.ToString(0,strValues.Length-1),
		"?")

		Return cmd
	End Function

	''' <summary>
	''' Uses the same seven parameters in the same order. The base class's GetSQLUpdate turns them
	''' into the statement text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
			
		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strDelete As New System.Text.StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' Only the key parameter is needed, because the statement filters solely on the primary
		' key.
		cmd.Parameters.Append(Parameters.NumEvento_PlsPd)
		' The command text begins with text generated from the command's parameters. The DELETE is
		' appended after it, with its condition taken from GetWherePrimaryKey.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		Return cmd

	End Function

	''' <summary>
	''' The order is part of the contract: the six data columns come first and NumEvento_PlsPd comes
	''' last. The insert command's column list and the final SCOPE_IDENTITY placeholder both depend
	''' on this sequence.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.CodPls_PlsPd)
		cmd.Parameters.Append(Parameters.CodProvDescPD_PlsPd)
		cmd.Parameters.Append(Parameters.Tipo_PlsPd)
		cmd.Parameters.Append(Parameters.DataAlt_PlsPd)
		cmd.Parameters.Append(Parameters.UsrAlt_PlsPd)
		cmd.Parameters.Append(Parameters.CodProvDescFer_PlsPd)
		cmd.Parameters.Append(Parameters.NumEvento_PlsPd)
	End Sub

	''' <summary>
	''' A single-column key. GetWherePrimaryKey and FindByPrimaryKey in the base class work from
	''' this list.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String(){"NumEvento_PlsPd"}
	End Function	

	''' <summary>
	''' Names the column that the database fills in on insert. It is the same column that
	''' GetInsertCommand leaves out and reads back.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return "NumEvento_PlsPd"
	End Function

	''' <summary>
	''' This positions the recordset by rewinding and then calling MoveNext. Out-of-range input
	''' is clamped rather than rejected. Index 0 or below stays where Rewind leaves it, and
	''' Index at or above RowCount makes RowCount - 1 calls. With RowCount 5, Index 2 makes two
	''' calls and Index 9 makes four.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		If Index >= Me.RowCount Then
			Me.Rewind()
			Dim i As Integer
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next

		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			Dim i As Integer
			For i = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' Created on first access and registered with the Query through SetJoins only that once. Later
	''' reads return the same proxy, so joins added to it reach the Query.
	''' </summary>
	public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' The bare Throw rethrows the original exception with its stack trace. ValidaDadosNotNull's
	''' ExceptionValoresInvalidos therefore reaches callers unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objPlanoSaudeProvDescInfo As PlanoSaudeProvDescInfo)
		Try
			ValidaDadosNotNull(objPlanoSaudeProvDescInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal NumEvento_PlsPd As Integer)
		
	End Sub

	''' <summary>
	''' Collects every failing field before throwing, so one exception lists them all. For example,
	''' if both checks fail, the list passed is "DataAlt_PlsPd,UsrAlt_PlsPd," with a trailing comma.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objPlanoSaudeProvDescInfo As PlanoSaudeProvDescInfo)
		Dim strListaErros As String = ""

		Try
			If objPlanoSaudeProvDescInfo.DataAlt_PlsPd = "#12:00:00 AM#" Then
				strListaErros = strListaErros & "DataAlt_PlsPd,"
			End If

			' Only Nothing fails this check. An empty string passes.
			If objPlanoSaudeProvDescInfo.UsrAlt_PlsPd Is Nothing Then
				strListaErros = strListaErros & "UsrAlt_PlsPd,"
			End If

			If Not strListaErros = "" Then
				Throw New ExceptionValoresInvalidos("",strListaErros)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, then either reuses a row already loaded with the same key or appends a new one,
	''' and copies the info's values into it. When a matching row is found it is overwritten in
	''' place rather than duplicated.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objPlanoSaudeProvDescInfo As PlanoSaudeProvDescInfo)

		Try
			ValidaDados(objPlanoSaudeProvDescInfo)

			' With rows loaded, FindByPrimaryKey is used to look for the info's key. EOF
			' afterwards is treated as no match, and only then is a new row added.
			If Me.RowCount <> 0 Then 'Se existir registros na tabela
				Me.FindByPrimaryKey(objPlanoSaudeProvDescInfo)

				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' NumEvento_PlsPd is not copied, because it is the identity column and the database
			' supplies it on insert.
			Me.CodPls_PlsPd = objPlanoSaudeProvDescInfo.CodPls_PlsPd
			Me.CodProvDescPD_PlsPd = objPlanoSaudeProvDescInfo.CodProvDescPD_PlsPd
			Me.Tipo_PlsPd = objPlanoSaudeProvDescInfo.Tipo_PlsPd
			Me.DataAlt_PlsPd = objPlanoSaudeProvDescInfo.DataAlt_PlsPd
			Me.UsrAlt_PlsPd = objPlanoSaudeProvDescInfo.UsrAlt_PlsPd

			' CodProvDescFer_PlsPd is the only field whose null state is carried across. A null in
			' the info nulls the row's column instead of copying a default value.
			If objPlanoSaudeProvDescInfo.IsColumnNull(objPlanoSaudeProvDescInfo.ColumnNames().CodProvDescFer_PlsPd) Then
				Me.SetColumnNull(objPlanoSaudeProvDescInfo.ColumnNames().CodProvDescFer_PlsPd)
			Else
				Me.CodProvDescFer_PlsPd = objPlanoSaudeProvDescInfo.CodProvDescFer_PlsPd
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates the info and then inserts it through the base class. The return value is the
	''' info's NumEvento_PlsPd as it stands after MyBase.Insert.
	''' </summary>
	Public Function Insert(ByVal objPlanoSaudeProvDescInfo As PlanoSaudeProvDescInfo) As Integer

		Try
			ValidaDados(objPlanoSaudeProvDescInfo)

			MyBase.Insert(objPlanoSaudeProvDescInfo)
			
			Return objPlanoSaudeProvDescInfo.NumEvento_PlsPd

		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Applies the same validation as Insert before handing the info to the base class's Alter.
	''' </summary>
	Public Sub Alter(ByVal objPlanoSaudeProvDescInfo As PlanoSaudeProvDescInfo)

		Try
			ValidaDados(objPlanoSaudeProvDescInfo)
			MyBase.Alter(objPlanoSaudeProvDescInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Builds an info holding only the key and hands it to the info overload. That overload does
	''' the database delete and the local row removal.
	''' </summary>
	Public Sub Delete(ByVal NumEvento_PlsPd As Integer)
		Try
			ValidaDELETE(NumEvento_PlsPd)
			Dim objPlanoSaudeProvDesc As PlanoSaudeProvDescInfo = New PlanoSaudeProvDescInfo
			
			objPlanoSaudeProvDesc.NumEvento_PlsPd = NumEvento_PlsPd

			Me.Delete(objPlanoSaudeProvDesc)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class first. If rows are loaded, it then removes the matching row
	''' from the local recordset, so the loaded data matches the database without a reload.
	''' </summary>
	Public Sub Delete(ByVal objPlanoSaudeProvDescInfo As PlanoSaudeProvDescInfo)

		Dim objPlanoSaudeProvDesc As PlanoSaudeProvDesc = New PlanoSaudeProvDesc()

		Try
			ValidaDELETE(objPlanoSaudeProvDescInfo.NumEvento_PlsPd)
			' Deleta o Item do Objeto Info
			MyBase.Delete(objPlanoSaudeProvDescInfo)

			' An empty recordset needs no local cleanup, and the lookup is skipped entirely.
			If Me.RowCount <> 0 Then 'Se existir registros na tabela
				' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro are paired around the lookup
				' and removal. Any exception between them skips the restore and is rethrown.
				Me.ArmazenarPosicaoEFiltro()

				' A fresh info with only the key set is used for the lookup, so none of the
				' caller's other field values take part in it.
				Dim objPlanoSaudeProvDescInfoAux As PlanoSaudeProvDescInfo = New PlanoSaudeProvDescInfo

				objPlanoSaudeProvDescInfoAux.NumEvento_PlsPd = objPlanoSaudeProvDescInfo.NumEvento_PlsPd
				Me.FindByPrimaryKey(objPlanoSaudeProvDescInfoAux)
				
				If Not Me.DefaultView.EOF Then
					'DELETA O ITEM DO OBJETO DATA CLASS
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					' Accepting the change for the current row right away keeps the removed row
					' from being treated as a pending change later.
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If

				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' When BOF or EOF is true there is no current row, and a fresh info with default
	''' values is returned. Otherwise the values come from the current row. A null
	''' CodProvDescFer_PlsPd is not copied, so the info keeps its default for that field.
	''' </summary>
	Public Function GetInfoData() As PlanoSaudeProvDescInfo
		Dim objInfo As PlanoSaudeProvDescInfo = New PlanoSaudeProvDescInfo
	
		If Me.DefaultView.EOF Or Me.DefaultView.BOF Then
			'Retorna uma info vazia caso não exista registro corrente no RS
		Else
			objInfo.NumEvento_PlsPd = Me.NumEvento_PlsPd
			objInfo.CodPls_PlsPd = Me.CodPls_PlsPd
			objInfo.CodProvDescPD_PlsPd = Me.CodProvDescPD_PlsPd
			objInfo.Tipo_PlsPd = Me.Tipo_PlsPd
			objInfo.DataAlt_PlsPd = Me.DataAlt_PlsPd
			objInfo.UsrAlt_PlsPd = Me.UsrAlt_PlsPd

			If Not Me.IsColumnNull(ColumnNames.CodProvDescFer_PlsPd) Then
				objInfo.CodProvDescFer_PlsPd = Me.CodProvDescFer_PlsPd
			End If
		End If

		Return objInfo
	End Function

#Region "JoinsProxy Class - Helper class that Exposes the Properties and Implements the Indexer" 

	''' <summary>
	''' Wraps one JoinParameter. Its column properties create or reuse join conditions keyed by
	''' column name, and its cached fields avoid repeated dictionary lookups.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' Created on first use and bound to the same JoinParameter this clause wraps.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the JoinParameter's conditions together with the cached ones, so later property
		''' reads build new conditions instead of returning ones that were removed.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_NumEvento_PlsPd_J = Nothing
			_CodPls_PlsPd_J = Nothing
			_CodProvDescPD_PlsPd_J = Nothing
			_Tipo_PlsPd_J = Nothing
			_DataAlt_PlsPd_J = Nothing
			_UsrAlt_PlsPd_J = Nothing
			_CodProvDescFer_PlsPd_J = Nothing
		End Sub

		''' <summary>
		''' The column key is the parameter name without "@", qualified with the other clause's
		''' alias when one is given. For example, alias B and Parameters.CodPls_PlsPd give
		''' "[B].[CodPls_PlsPd]", while Nothing gives "CodPls_PlsPd".
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim strColumn As String
			If FromJoinClause Is Nothing Then
				strColumn = ColumnParameter.Name.Replace("@", "")
			Else
				strColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			Dim who As JoinCondition

			' An existing condition with the same key is returned as is. The Operand passed on a
			' later call for that key therefore has no effect.
			If _joinparameter.JoinConditions.ContainsKey(strColumn) Then
				who = _joinparameter.JoinConditions.Item(strColumn)
			Else
				who = New JoinCondition(strColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(who)
			End If
			
			Return who
		End Function

		''' <summary>
		''' The first read fetches through TearOff, and later reads on this JoinClause return the
		''' cached condition.
		''' </summary>
		public ReadOnly Property NumEvento_PlsPd() As JoinCondition 
			Get
				If _NumEvento_PlsPd_J Is Nothing Then
					_NumEvento_PlsPd_J = TearOff.NumEvento_PlsPd
				End If
				Return _NumEvento_PlsPd_J
			End Get
		End Property

		public ReadOnly Property CodPls_PlsPd() As JoinCondition 
			Get
				If _CodPls_PlsPd_J Is Nothing Then
					_CodPls_PlsPd_J = TearOff.CodPls_PlsPd
				End If
				Return _CodPls_PlsPd_J
			End Get
		End Property

		public ReadOnly Property CodProvDescPD_PlsPd() As JoinCondition 
			Get
				If _CodProvDescPD_PlsPd_J Is Nothing Then
					_CodProvDescPD_PlsPd_J = TearOff.CodProvDescPD_PlsPd
				End If
				Return _CodProvDescPD_PlsPd_J
			End Get
		End Property

		public ReadOnly Property Tipo_PlsPd() As JoinCondition 
			Get
				If _Tipo_PlsPd_J Is Nothing Then
					_Tipo_PlsPd_J = TearOff.Tipo_PlsPd
				End If
				Return _Tipo_PlsPd_J
			End Get
		End Property

		public ReadOnly Property DataAlt_PlsPd() As JoinCondition 
			Get
				If _DataAlt_PlsPd_J Is Nothing Then
					_DataAlt_PlsPd_J = TearOff.DataAlt_PlsPd
				End If
				Return _DataAlt_PlsPd_J
			End Get
		End Property

		public ReadOnly Property UsrAlt_PlsPd() As JoinCondition 
			Get
				If _UsrAlt_PlsPd_J Is Nothing Then
					_UsrAlt_PlsPd_J = TearOff.UsrAlt_PlsPd
				End If
				Return _UsrAlt_PlsPd_J
			End Get
		End Property

		public ReadOnly Property CodProvDescFer_PlsPd() As JoinCondition 
			Get
				If _CodProvDescFer_PlsPd_J Is Nothing Then
					_CodProvDescFer_PlsPd_J = TearOff.CodProvDescFer_PlsPd
				End If
				Return _CodProvDescFer_PlsPd_J
			End Get
		End Property

		Private _NumEvento_PlsPd_J As JoinCondition = Nothing
		Private _CodPls_PlsPd_J As JoinCondition = Nothing
		Private _CodProvDescPD_PlsPd_J As JoinCondition = Nothing
		Private _Tipo_PlsPd_J As JoinCondition = Nothing
		Private _DataAlt_PlsPd_J As JoinCondition = Nothing
		Private _UsrAlt_PlsPd_J As JoinCondition = Nothing
		Private _CodProvDescFer_PlsPd_J As JoinCondition = Nothing

		Private _joinparameter as JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Unlike the where and aggregate tear-offs, these properties first look up an existing
		''' condition by column name. Repeated reads, even through new JoinClause wrappers, return
		''' the one condition stored in the JoinParameter.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			public ReadOnly Property NumEvento_PlsPd() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If _clause.JoinConditions.ContainsKey(ColumnNames.NumEvento_PlsPd)	 Then
						where = _clause.JoinConditions.Item(ColumnNames.NumEvento_PlsPd)
					Else
						' The key is the bare column name with no alias. This is a different key
						' from the qualified one that AddJoinCondition builds when given a
						' FromJoinClause.
						where = new JoinCondition(ColumnNames.NumEvento_PlsPd, Parameters.NumEvento_PlsPd, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeProvDesc")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			public ReadOnly Property CodPls_PlsPd() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If _clause.JoinConditions.ContainsKey(ColumnNames.CodPls_PlsPd)	 Then
						where = _clause.JoinConditions.Item(ColumnNames.CodPls_PlsPd)
					Else
						where = new JoinCondition(ColumnNames.CodPls_PlsPd, Parameters.CodPls_PlsPd, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeProvDesc")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			public ReadOnly Property CodProvDescPD_PlsPd() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If _clause.JoinConditions.ContainsKey(ColumnNames.CodProvDescPD_PlsPd)	 Then
						where = _clause.JoinConditions.Item(ColumnNames.CodProvDescPD_PlsPd)
					Else
						where = new JoinCondition(ColumnNames.CodProvDescPD_PlsPd, Parameters.CodProvDescPD_PlsPd, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeProvDesc")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			public ReadOnly Property Tipo_PlsPd() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_PlsPd)	 Then
						where = _clause.JoinConditions.Item(ColumnNames.Tipo_PlsPd)
					Else
						where = new JoinCondition(ColumnNames.Tipo_PlsPd, Parameters.Tipo_PlsPd, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeProvDesc")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			public ReadOnly Property DataAlt_PlsPd() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_PlsPd)	 Then
						where = _clause.JoinConditions.Item(ColumnNames.DataAlt_PlsPd)
					Else
						where = new JoinCondition(ColumnNames.DataAlt_PlsPd, Parameters.DataAlt_PlsPd, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeProvDesc")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			public ReadOnly Property UsrAlt_PlsPd() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_PlsPd)	 Then
						where = _clause.JoinConditions.Item(ColumnNames.UsrAlt_PlsPd)
					Else
						where = new JoinCondition(ColumnNames.UsrAlt_PlsPd, Parameters.UsrAlt_PlsPd, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeProvDesc")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			public ReadOnly Property CodProvDescFer_PlsPd() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If _clause.JoinConditions.ContainsKey(ColumnNames.CodProvDescFer_PlsPd)	 Then
						where = _clause.JoinConditions.Item(ColumnNames.CodProvDescFer_PlsPd)
					Else
						where = new JoinCondition(ColumnNames.CodProvDescFer_PlsPd, Parameters.CodProvDescFer_PlsPd, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeProvDesc")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Private _clause as JoinParameter
		End Class
	End Class


	''' <summary>
	''' Adds a typed indexer over the base list of join parameters, keyed by joined alias.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Each call wraps the stored JoinParameter in a new JoinClause, so the JoinClause cache
		''' does not survive between calls. The conditions themselves persist in the JoinParameter.
		''' An alias that is not present returns Nothing.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If

				Return Nothing
			End Get
		End Property
	End Class

#End Region	

End Class
