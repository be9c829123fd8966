' Generated data-access base for the AtividadeEconomica table: typed and string-typed properties
' read and write the current row's six columns through the base entity's field helpers.
' QuerySource, set in the constructor, names the table in every SQL statement built here. The
' Where, Aggregate and Joins builders are created on first use and register their parameters on
' the entity's Query object, so conditions added through them accumulate there until reset.
' Insert, update and delete commands are built from the Parameters definitions, with
' CreateParameters fixing the column order, and GetPrimaryKeyFields names Codigo_aec as the only
' key.
Imports System.Runtime.InteropServices

''' <summary>
''' MustInherit: only the partial half and subclasses add record-level operations; this half
''' supplies mapping and query building.
''' </summary>
Public MustInherit Class _AtividadeEconomica
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' One Field slot per column, passed to GetField together with the column name on every
	''' property access.
	''' </summary>
	Private Class MyFields
		Public Property Codigo_aec As UAUADODB.Field
		Public Property Descricao_aec As UAUADODB.Field
		Public Property Complemento_aec As UAUADODB.Field
		Public Property DataCad_aec As UAUADODB.Field
		Public Property UsrCad_aec As UAUADODB.Field
		Public Property Anexos_aec As UAUADODB.Field
	End Class

	Private fields As New MyFields()
	''' <summary>
	''' These three builders stay Nothing until their property is first read, and after that the
	''' entity keeps one instance of each.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

	Public Sub New()
		' Every generated statement, where parameter and join default uses this table name, so it
		' must be set before any load or command.
		Me.QuerySource = "AtividadeEconomica"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim parmsinfo As System.Collections.Specialized.ListDictionary = Nothing
		' No parameters are needed, so the parameter dictionary stays Nothing. The table name is
		' not bracketed here, unlike the other statements.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parmsinfo, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The key value is stored under the Codigo_aec parameter. CriaDeclaracaoParametros turns the
	''' dictionary into a prefix placed before the SELECT, and the condition comes from
	''' GetWherePrimaryKey appended after "WHERE ". For key "A1" the text is that prefix + "SELECT *
	''' FROM [AtividadeEconomica] WHERE " + the key condition, and wherePrimaryKey adds nothing.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Codigo_aec As String) As Boolean
		Dim parmsinfo As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
		Dim wherePrimaryKey As String = ""
		parmsinfo.Add(Parameters.Codigo_aec, Codigo_aec)
		Dim declaredParmNames As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parmsinfo)
		Dim strSelect As String = declaredParmNames + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
		Dim whereSQL As String = Me.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(strSelect & whereSQL, parmsinfo, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Private dq As AtividadeEconomicaColumnNames
	''' <summary>
	''' Creates the name holder on the first call and returns the same instance after that.
	''' </summary>
	Public Function ColumnNamesCOM() As AtividadeEconomicaColumnNames
		If dq Is Nothing Then
			dq = New AtividadeEconomicaColumnNames()
		End If
		Return dq
	End Function

#Region "ColumnNames"

	''' <summary>
	''' Column names as constants. Properties, IsColumnNull checks and the Where, Aggregate and Join
	''' builders all use these, so a renamed column changes here.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames

		Public Const Codigo_aec As String = "Codigo_aec"
		Public Const Descricao_aec As String = "Descricao_aec"
		Public Const Complemento_aec As String = "Complemento_aec"
		Public Const DataCad_aec As String = "DataCad_aec"
		Public Const UsrCad_aec As String = "UsrCad_aec"
		Public Const Anexos_aec As String = "Anexos_aec"

	End Class
#End Region

#Region "COM Column Names"
	''' <summary>
	''' The same names as instance properties. ComClass makes this class visible to COM, while
	''' ColumnNames is hidden by ComVisible(False).
	''' </summary>
	<ComClass()>
	Public Class AtividadeEconomicaColumnNames

		Public ReadOnly Property Codigo_aec() As String
			Get
				Return "Codigo_aec"
			End Get
		End Property
		Public ReadOnly Property Descricao_aec() As String
			Get
				Return "Descricao_aec"
			End Get
		End Property
		Public ReadOnly Property Complemento_aec() As String
			Get
				Return "Complemento_aec"
			End Get
		End Property
		Public ReadOnly Property DataCad_aec() As String
			Get
				Return "DataCad_aec"
			End Get
		End Property
		Public ReadOnly Property UsrCad_aec() As String
			Get
				Return "UsrCad_aec"
			End Get
		End Property
		Public ReadOnly Property Anexos_aec() As String
			Get
				Return "Anexos_aec"
			End Get
		End Property
	End Class
#End Region

#Region "Properties"
	''' <summary>
	''' The typed properties read and write the current row. Their .NET types match the parameter
	''' types below: String for VarChar, DateTime for DateTime, and Byte for TinyInt.
	''' </summary>
	Public Overridable Property Codigo_aec() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Codigo_aec, ColumnNames.Codigo_aec))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Codigo_aec, ColumnNames.Codigo_aec), Value)
		End Set
	End Property

	Public Overridable Property Descricao_aec() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descricao_aec, ColumnNames.Descricao_aec))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Descricao_aec, ColumnNames.Descricao_aec), Value)
		End Set
	End Property

	Public Overridable Property Complemento_aec() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Complemento_aec, ColumnNames.Complemento_aec))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Complemento_aec, ColumnNames.Complemento_aec), Value)
		End Set
	End Property

	Public Overridable Property DataCad_aec() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_aec, ColumnNames.DataCad_aec))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_aec, ColumnNames.DataCad_aec), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_aec() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_aec, ColumnNames.UsrCad_aec))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_aec, ColumnNames.UsrCad_aec), Value)
		End Set
	End Property

	''' <summary>
	''' Byte matches the TinyInt parameter, so values are limited to 0 through 255.
	''' </summary>
	Public Overridable Property Anexos_aec() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_aec, ColumnNames.Anexos_aec))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_aec, ColumnNames.Anexos_aec), Value)
		End Set
	End Property

#End Region

#Region "String Properties"

	''' <summary>
	''' The s_ properties map null to an empty string when read and an empty string to null when
	''' written. Because VB's = treats Nothing as equal to "", assigning Nothing also nulls the
	''' column. Any other value is converted and stored through the typed property.
	''' </summary>
	Public Overridable Property s_Codigo_aec() As String
		Get
			If Me.IsColumnNull(ColumnNames.Codigo_aec) Then
				Return String.Empty
			End If
			Return Me.GetStringAsString(Me.GetField(fields.Codigo_aec, ColumnNames.Codigo_aec))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Codigo_aec)
			Else
				Me.Codigo_aec = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descricao_aec() As String
		Get
			If Me.IsColumnNull(ColumnNames.Descricao_aec) Then
				Return String.Empty
			End If
			Return Me.GetStringAsString(Me.GetField(fields.Descricao_aec, ColumnNames.Descricao_aec))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Descricao_aec)
			Else
				Me.Descricao_aec = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Complemento_aec() As String
		Get
			If Me.IsColumnNull(ColumnNames.Complemento_aec) Then
				Return String.Empty
			End If
			Return Me.GetStringAsString(Me.GetField(fields.Complemento_aec, ColumnNames.Complemento_aec))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Complemento_aec)
			Else
				Me.Complemento_aec = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_aec() As String
		Get
			If Me.IsColumnNull(ColumnNames.DataCad_aec) Then
				Return String.Empty
			End If
			Return Me.GetDateTimeAsString(Me.GetField(fields.DataCad_aec, ColumnNames.DataCad_aec))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataCad_aec)
			Else
				' A non-empty string is parsed through SetDateTimeAsString, so text that cannot be
				' read as a date fails there rather than setting null.
				Me.DataCad_aec = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_aec() As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_aec) Then
				Return String.Empty
			End If
			Return Me.GetStringAsString(Me.GetField(fields.UsrCad_aec, ColumnNames.UsrCad_aec))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrCad_aec)
			Else
				Me.UsrCad_aec = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexos_aec() As String
		Get
			If Me.IsColumnNull(ColumnNames.Anexos_aec) Then
				Return String.Empty
			End If
			Return Me.GetByteAsString(Me.GetField(fields.Anexos_aec, ColumnNames.Anexos_aec))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Anexos_aec)
			Else
				' Text is converted to a Byte first, so a value outside 0 to 255 cannot be stored.
				Me.Anexos_aec = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "Where Clause"
	''' <summary>
	''' Created once per entity. Conditions added through it stay on the Query until
	''' WhereClauseReset is called.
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
	''' The per-column properties cache their WhereParameter, so repeated reads return one object
	''' that is registered only once. TearOff registers a fresh parameter on every read, which is
	''' how two conditions on the same column are made.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

#Region "WhereParameter TearOff's"
		<ComVisible(False)>
		Public Class TearOffWhereParameter
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Each read builds a new Equal condition bound to the column's parameter and adds it
			''' to the entity's Query under QuerySource, then returns it so the caller can set its
			''' value or operand.
			''' </summary>
			Public ReadOnly Property Codigo_aec() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Codigo_aec, Parameters.Codigo_aec, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_aec() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Descricao_aec, Parameters.Descricao_aec, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Complemento_aec() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Complemento_aec, Parameters.Complemento_aec, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_aec() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataCad_aec, Parameters.DataCad_aec, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_aec() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrCad_aec, Parameters.UsrCad_aec, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_aec() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Anexos_aec, Parameters.Anexos_aec, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause As WhereClause
		End Class
#End Region

		Public ReadOnly Property Codigo_aec() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Codigo_aec_W Is Nothing Then
					_Codigo_aec_W = TearOff.Codigo_aec
				End If
				Return _Codigo_aec_W
			End Get
		End Property

		Public ReadOnly Property Descricao_aec() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Descricao_aec_W Is Nothing Then
					_Descricao_aec_W = TearOff.Descricao_aec
				End If
				Return _Descricao_aec_W
			End Get
		End Property

		Public ReadOnly Property Complemento_aec() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Complemento_aec_W Is Nothing Then
					_Complemento_aec_W = TearOff.Complemento_aec
				End If
				Return _Complemento_aec_W
			End Get
		End Property

		Public ReadOnly Property DataCad_aec() As Talledex.UAU.DAL.WhereParameter
			Get
				If _DataCad_aec_W Is Nothing Then
					_DataCad_aec_W = TearOff.DataCad_aec
				End If
				Return _DataCad_aec_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_aec() As Talledex.UAU.DAL.WhereParameter
			Get
				If _UsrCad_aec_W Is Nothing Then
					_UsrCad_aec_W = TearOff.UsrCad_aec
				End If
				Return _UsrCad_aec_W
			End Get
		End Property

		Public ReadOnly Property Anexos_aec() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Anexos_aec_W Is Nothing Then
					_Anexos_aec_W = TearOff.Anexos_aec
				End If
				Return _Anexos_aec_W
			End Get
		End Property

		Private _Codigo_aec_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Descricao_aec_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Complemento_aec_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DataCad_aec_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _UsrCad_aec_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Anexos_aec_W As Talledex.UAU.DAL.WhereParameter = Nothing

		''' <summary>
		''' The caches must be cleared together with the flush. Otherwise the next read would return
		''' a cached parameter that is no longer on the Query, and its condition would silently not
		''' apply.
		''' </summary>
		Public Sub WhereClauseReset()

			_Codigo_aec_W = Nothing
			_Descricao_aec_W = Nothing
			_Complemento_aec_W = Nothing
			_DataCad_aec_W = Nothing
			_UsrCad_aec_W = Nothing
			_Anexos_aec_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class
#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Created once per entity and registered the same way as Where, but through the Query's
	''' aggregate list.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	<ComVisible(False)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff() As TearOffAggregateParameter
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

			Public ReadOnly Property Codigo_aec() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Codigo_aec, Parameters.Codigo_aec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_aec() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Descricao_aec, Parameters.Descricao_aec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Complemento_aec() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Complemento_aec, Parameters.Complemento_aec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_aec() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataCad_aec, Parameters.DataCad_aec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_aec() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrCad_aec, Parameters.UsrCad_aec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_aec() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Anexos_aec, Parameters.Anexos_aec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause As AggregateClause
		End Class
#End Region

		Public ReadOnly Property Codigo_aec() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Codigo_aec_W Is Nothing Then
					_Codigo_aec_W = TearOff.Codigo_aec
				End If
				Return _Codigo_aec_W
			End Get
		End Property

		Public ReadOnly Property Descricao_aec() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Descricao_aec_W Is Nothing Then
					_Descricao_aec_W = TearOff.Descricao_aec
				End If
				Return _Descricao_aec_W
			End Get
		End Property

		Public ReadOnly Property Complemento_aec() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Complemento_aec_W Is Nothing Then
					_Complemento_aec_W = TearOff.Complemento_aec
				End If
				Return _Complemento_aec_W
			End Get
		End Property

		Public ReadOnly Property DataCad_aec() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DataCad_aec_W Is Nothing Then
					_DataCad_aec_W = TearOff.DataCad_aec
				End If
				Return _DataCad_aec_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_aec() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _UsrCad_aec_W Is Nothing Then
					_UsrCad_aec_W = TearOff.UsrCad_aec
				End If
				Return _UsrCad_aec_W
			End Get
		End Property

		Public ReadOnly Property Anexos_aec() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Anexos_aec_W Is Nothing Then
					_Anexos_aec_W = TearOff.Anexos_aec
				End If
				Return _Anexos_aec_W
			End Get
		End Property

		Private _Codigo_aec_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Descricao_aec_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Complemento_aec_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DataCad_aec_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _UsrCad_aec_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Anexos_aec_W As Talledex.UAU.DAL.AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached parameters together with the Query's aggregate list, for the same
		''' reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Codigo_aec_W = Nothing
			_Descricao_aec_W = Nothing
			_Complemento_aec_W = Nothing
			_DataCad_aec_W = Nothing
			_UsrCad_aec_W = Nothing
			_Anexos_aec_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class
#End Region

	''' <summary>
	''' The column list comes from the parameter names without "@", paired with one ADO "?"
	''' placeholder each. With the six parameters from CreateParameters the text becomes "INSERT
	''' INTO [AtividadeEconomica]
	''' ([Codigo_aec],[Descricao_aec],[Complemento_aec],[DataCad_aec],[UsrCad_aec],[Anexos_aec])
	''' VALUES (?,?,?,?,?,?)". Trimming one character assumes at least one parameter; with none,
	''' ToString(0, -1) would throw.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim strSql As New System.Text.StringBuilder()
		Dim parmSql As New System.Text.StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)

		' This code walks through the Parameters and builds
		' the SQL strings on the fly.
		For Each p As UAUADODB.Parameter In cmd.Parameters
			strSql.Append("[")
			strSql.Append(p.Name.Replace("@", ""))
			strSql.Append("]")
			strSql.Append(","c)

			parmSql.Append("?")
			parmSql.Append(","c)
		Next

		' Strip off the last comma..
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
										 Me.QuerySource, _
										 strSql.ToString(0, strSql.Length - 1), _
										 parmSql.ToString(0, parmSql.Length - 1))

		Return cmd
	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		' The base class builds the UPDATE text from the same parameter list, so column and
		' parameter order match the insert.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Only the key parameter is appended. Its declaration text comes first, and the key condition
	''' from GetWherePrimaryKey follows the DELETE.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strSql As New System.Text.StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Codigo_aec)
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + _
			Me.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' This order fixes both the column order and the placeholder order of the insert; a column
	''' added here appears in the INSERT and the update automatically.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.Codigo_aec)
		cmd.Parameters.Append(Parameters.Descricao_aec)
		cmd.Parameters.Append(Parameters.Complemento_aec)
		cmd.Parameters.Append(Parameters.DataCad_aec)
		cmd.Parameters.Append(Parameters.UsrCad_aec)
		cmd.Parameters.Append(Parameters.Anexos_aec)
	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' The name must match ColumnNames.Codigo_aec, the column the key lookups and the delete
		' command filter on.
		Return New String() {"Codigo_aec"}
	End Function

	''' <summary>
	''' Parameter definitions: name with "@", SQL type and size. The VarChar columns take 8, 70, 200
	''' and 8 characters, while DateTime and TinyInt pass size 0. Each read calls
	''' CriaADODBAParameter again instead of returning a stored parameter.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters
		Public Shared ReadOnly Property Codigo_aec As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Codigo_aec", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property Descricao_aec As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descricao_aec", SqlDbType.VarChar, 70)
			End Get
		End Property

		Public Shared ReadOnly Property Complemento_aec As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Complemento_aec", SqlDbType.VarChar, 200)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_aec As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_aec", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_aec As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_aec", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_aec As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_aec", SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter from the Query. The per-column properties cache the JoinCondition
	''' they get from TearOff, and ClearJoinConditions empties both the underlying dictionary and
	''' these caches.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
			_joinparameter = JParameter
		End Sub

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

		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Codigo_aec_J = Nothing
			_Descricao_aec_J = Nothing
			_Complemento_aec_J = Nothing
			_DataCad_aec_J = Nothing
			_UsrCad_aec_J = Nothing
			_Anexos_aec_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
			Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
			Dim columnName As String
			If FromJoinClause Is Nothing Then
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey(columnName) Then
				where = _joinparameter.JoinConditions.Item(columnName)
			Else
				where = New Talledex.UAU.DAL.JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(where)
			End If
			Return where
		End Function

		Public ReadOnly Property Codigo_aec() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Codigo_aec_J Is Nothing Then
					_Codigo_aec_J = TearOff.Codigo_aec
				End If
				Return _Codigo_aec_J
			End Get
		End Property

		Public ReadOnly Property Descricao_aec() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Descricao_aec_J Is Nothing Then
					_Descricao_aec_J = TearOff.Descricao_aec
				End If
				Return _Descricao_aec_J
			End Get
		End Property

		Public ReadOnly Property Complemento_aec() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Complemento_aec_J Is Nothing Then
					_Complemento_aec_J = TearOff.Complemento_aec
				End If
				Return _Complemento_aec_J
			End Get
		End Property

		Public ReadOnly Property DataCad_aec() As Talledex.UAU.DAL.JoinCondition
			Get
				If _DataCad_aec_J Is Nothing Then
					_DataCad_aec_J = TearOff.DataCad_aec
				End If
				Return _DataCad_aec_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_aec() As Talledex.UAU.DAL.JoinCondition
			Get
				If _UsrCad_aec_J Is Nothing Then
					_UsrCad_aec_J = TearOff.UsrCad_aec
				End If
				Return _UsrCad_aec_J
			End Get
		End Property

		Public ReadOnly Property Anexos_aec() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Anexos_aec_J Is Nothing Then
					_Anexos_aec_J = TearOff.Anexos_aec
				End If
				Return _Anexos_aec_J
			End Get
		End Property

		Private _Codigo_aec_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Descricao_aec_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Complemento_aec_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DataCad_aec_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _UsrCad_aec_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Anexos_aec_J As Talledex.UAU.DAL.JoinCondition = Nothing

		Private _joinparameter As Talledex.UAU.DAL.JoinParameter
		Private _tearOff As TearOffJoinParameter

#Region "JoinParameter TearOff's"
		<ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Codigo_aec() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Codigo_aec) Then
						where = _clause.JoinConditions.Item(ColumnNames.Codigo_aec)
					Else
						' A new condition defaults to Equal and carries "AtividadeEconomica" in
						' its last argument, where AddJoinCondition passes Nothing.
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Codigo_aec, Parameters.Codigo_aec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AtividadeEconomica")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_aec() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Descricao_aec) Then
						where = _clause.JoinConditions.Item(ColumnNames.Descricao_aec)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Descricao_aec, Parameters.Descricao_aec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AtividadeEconomica")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Complemento_aec() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Complemento_aec) Then
						where = _clause.JoinConditions.Item(ColumnNames.Complemento_aec)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Complemento_aec, Parameters.Complemento_aec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AtividadeEconomica")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_aec() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_aec) Then
						where = _clause.JoinConditions.Item(ColumnNames.DataCad_aec)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataCad_aec, Parameters.DataCad_aec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AtividadeEconomica")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_aec() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_aec) Then
						where = _clause.JoinConditions.Item(ColumnNames.UsrCad_aec)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrCad_aec, Parameters.UsrCad_aec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AtividadeEconomica")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_aec() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_aec) Then
						where = _clause.JoinConditions.Item(ColumnNames.Anexos_aec)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Anexos_aec, Parameters.Anexos_aec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AtividadeEconomica")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Private _clause As Talledex.UAU.DAL.JoinParameter
		End Class
#End Region

	End Class
#End Region

#Region "Properties Proxy"
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Each read builds a new JoinClause around the stored JoinParameter, so the clause's
		''' cached properties do not persist between reads. The conditions still live in the shared
		''' dictionary. An unknown alias returns Nothing.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If (MyBase.Contains(JoinedAlias)) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
		End Property
	End Class
#End Region

	''' <summary>
	''' The proxy is created and handed to Query.SetJoins only on first access, so the Query sees
	''' the same list that callers modify.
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

	''' <summary>
	''' Positions the cursor on the zero-based row Index by rewinding and stepping forward.
	''' Index 2 takes two MoveNext calls and lands on the third row. Zero or a negative index
	''' lands on the first row. An index of RowCount or more steps RowCount - 1 times and leaves
	''' the cursor on the last row; with RowCount 3 and Index 5, it makes two steps.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' With RowCount 0, any index of zero or more lands here; the loop runs 0 To -2, makes no
		' steps, and only rewinds.
		If Index >= Me.RowCount Then
			Me.Rewind()

			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next

			Exit Sub
		End If

		If Index <= 0 Then
			Me.Rewind()

			Exit Sub
		End If

		Me.Rewind()

		For i As Integer = 0 To Index - 1
			Me.MoveNext()
		Next

	End Sub
End Class
