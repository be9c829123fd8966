' Maps the TabICMSInterestadual table, keyed by CodNacao_ticms, UFOrigem_ticms and
' UFDestino_ticms, onto a SqlClientEntity. Typed and string-form properties read and write the six
' columns of the current row, while the load methods and the Get*Command overrides build the SQL
' text that the base class runs. Where, Aggregate and Joins expose per-column builders that
' register conditions on the entity's shared Query object, and each builder is cached lazily so
' repeated reads add a condition only once until the matching reset. Info-object methods validate
' required fields, then either write into the in-memory rows or hand off to the base Insert, Alter
' and Delete. Parameters supplies the ADODB parameter definitions that commands, clauses and key
' lookups reuse, and ColumnNames supplies the column strings.
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Every member addresses columns through the ColumnNames constants and the Parameters definitions,
''' so renaming or adding a column means changing both nested classes, CreateParameters and, for key
''' columns, GetPrimaryKeyFields.
''' </summary>
Public MustInherit Class _TabICMSInterestadual
	Inherits SqlClientEntity

	Private fields As MyFields = New MyFields

	''' <summary>
	''' LoadAll, LoadByPrimaryKey, the insert and delete commands and the Where tear-offs all read
	''' QuerySource, so it must hold the table name before any of them run.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "TabICMSInterestadual"
	End Sub

		#Region "Where Clause"
		''' <summary>
		''' Builds equality conditions for this table on the owning entity's Query; it holds only a
		''' back-reference to that entity and keeps no SQL of its own.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class WhereClause

			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub

#Region "TearOff's"
			''' <summary>
			''' Every property read here creates a fresh WhereParameter with Operand.Equal and
			''' registers it under the entity's QuerySource. Reading the same property twice
			''' therefore adds two conditions on that column, which is the way to test one column
			''' more than once; the cached properties on WhereClause add only one.
			''' </summary>
			<System.Runtime.InteropServices.ComVisible(False)>
			Public Class TearOffWhereParameter

				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub


				Public ReadOnly Property CodNacao_ticms() As WhereParameter
					Get
						' The returned object is already registered in the query, so callers
						' adjust the object they get back rather than adding it again.
						Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodNacao_ticms, Parameters.CodNacao_ticms, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
						Return whereParam
					End Get
				End Property

				Public ReadOnly Property UFOrigem_ticms() As WhereParameter
					Get
						Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UFOrigem_ticms, Parameters.UFOrigem_ticms, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
						Return whereParam
					End Get
				End Property

				Public ReadOnly Property UFDestino_ticms() As WhereParameter
					Get
						Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UFDestino_ticms, Parameters.UFDestino_ticms, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
						Return whereParam
					End Get
				End Property

				Public ReadOnly Property AliquotaICMS_ticms() As WhereParameter
					Get
						Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.AliquotaICMS_ticms, Parameters.AliquotaICMS_ticms, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
						Return whereParam
					End Get
				End Property

				Public ReadOnly Property DataCad_ticms() As WhereParameter
					Get
						Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataCad_ticms, Parameters.DataCad_ticms, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
						Return whereParam
					End Get
				End Property

				Public ReadOnly Property UsrCad_ticms() As WhereParameter
					Get
						Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ticms, Parameters.UsrCad_ticms, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
						Return whereParam
					End Get
				End Property


				Private _clause As WhereClause
			End Class

			''' <summary>
			''' Created on first use and then reused; it shares this clause's back-reference, so its
			''' conditions land on the same Query.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = New TearOffWhereParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			Private _tearOff As TearOffWhereParameter
#End Region

			''' <summary>
			''' The first read goes through the tear-off, which registers the condition, and caches
			''' the result. Later reads return that same object without touching the query, until
			''' WhereClauseReset clears the cache.
			''' </summary>
			Public ReadOnly Property CodNacao_ticms() As WhereParameter
				Get
					If _CodNacao_ticms_W Is Nothing Then
						_CodNacao_ticms_W = TearOff.CodNacao_ticms
					End If
					Return _CodNacao_ticms_W
				End Get
			End Property

			Public ReadOnly Property UFOrigem_ticms() As WhereParameter
				Get
					If _UFOrigem_ticms_W Is Nothing Then
						_UFOrigem_ticms_W = TearOff.UFOrigem_ticms
					End If
					Return _UFOrigem_ticms_W
				End Get
			End Property

			Public ReadOnly Property UFDestino_ticms() As WhereParameter
				Get
					If _UFDestino_ticms_W Is Nothing Then
						_UFDestino_ticms_W = TearOff.UFDestino_ticms
					End If
					Return _UFDestino_ticms_W
				End Get
			End Property

			Public ReadOnly Property AliquotaICMS_ticms() As WhereParameter
				Get
					If _AliquotaICMS_ticms_W Is Nothing Then
						_AliquotaICMS_ticms_W = TearOff.AliquotaICMS_ticms
					End If
					Return _AliquotaICMS_ticms_W
				End Get
			End Property

			Public ReadOnly Property DataCad_ticms() As WhereParameter
				Get
					If _DataCad_ticms_W Is Nothing Then
						_DataCad_ticms_W = TearOff.DataCad_ticms
					End If
					Return _DataCad_ticms_W
				End Get
			End Property

			Public ReadOnly Property UsrCad_ticms() As WhereParameter
				Get
					If _UsrCad_ticms_W Is Nothing Then
						_UsrCad_ticms_W = TearOff.UsrCad_ticms
					End If
					Return _UsrCad_ticms_W
				End Get
			End Property

			''' <summary>
			''' A field left at Nothing means its column has had no condition registered through the
			''' cached properties since the last reset.
			''' </summary>
			Private _CodNacao_ticms_W As WhereParameter = Nothing
			Private _UFOrigem_ticms_W As WhereParameter = Nothing
			Private _UFDestino_ticms_W As WhereParameter = Nothing
			Private _AliquotaICMS_ticms_W As WhereParameter = Nothing
			Private _DataCad_ticms_W As WhereParameter = Nothing
			Private _UsrCad_ticms_W As WhereParameter = Nothing

			''' <summary>
			''' Both halves are needed. Flushing alone would leave cached parameters that the
			''' getters hand back without re-registering them, so new conditions would be missing
			''' from the query. Clearing only the cache would leave the old conditions in the query.
			''' </summary>
			Public Sub WhereClauseReset()

				_CodNacao_ticms_W = Nothing
				_UFOrigem_ticms_W = Nothing
				_UFDestino_ticms_W = Nothing
				_AliquotaICMS_ticms_W = Nothing
				_DataCad_ticms_W = Nothing
				_UsrCad_ticms_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub

			Private _entity As BusinessEntity
		End Class

		''' <summary>
		''' Created once per entity and passed Me, so every condition it builds goes to this
		''' entity's Query.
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
		' BTW do not test this object for nothing, not needed
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class AggregateClause

			''' <summary>
			''' Mirrors WhereClause for aggregate columns; it keeps only the back-reference used to
			''' reach the entity's Query.
			''' </summary>
			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub

			#Region "AggregateParameter TearOff's"
			''' <summary>
			''' Each read creates a new AggregateParameter and adds it to the query, so repeated
			''' reads add repeated aggregates on the same column.
			''' </summary>
			<System.Runtime.InteropServices.ComVisible(False)>
			Public Class TearOffAggregateParameter

				Public Sub New(ByVal clause As AggregateClause)
					Me._clause = clause
				End Sub


				Public ReadOnly Property CodNacao_ticms() As AggregateParameter
					Get
						Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CodNacao_ticms, Parameters.CodNacao_ticms)
						Me._clause._entity.Query.AddAggregateParameter(aggParam)
						Return aggParam
					End Get
				End Property

				Public ReadOnly Property UFOrigem_ticms() As AggregateParameter
					Get
						Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.UFOrigem_ticms, Parameters.UFOrigem_ticms)
						Me._clause._entity.Query.AddAggregateParameter(aggParam)
						Return aggParam
					End Get
				End Property

				Public ReadOnly Property UFDestino_ticms() As AggregateParameter
					Get
						Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.UFDestino_ticms, Parameters.UFDestino_ticms)
						Me._clause._entity.Query.AddAggregateParameter(aggParam)
						Return aggParam
					End Get
				End Property

				Public ReadOnly Property AliquotaICMS_ticms() As AggregateParameter
					Get
						Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.AliquotaICMS_ticms, Parameters.AliquotaICMS_ticms)
						Me._clause._entity.Query.AddAggregateParameter(aggParam)
						Return aggParam
					End Get
				End Property

				Public ReadOnly Property DataCad_ticms() As AggregateParameter
					Get
						Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ticms, Parameters.DataCad_ticms)
						Me._clause._entity.Query.AddAggregateParameter(aggParam)
						Return aggParam
					End Get
				End Property

				Public ReadOnly Property UsrCad_ticms() As AggregateParameter
					Get
						Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ticms, Parameters.UsrCad_ticms)
						Me._clause._entity.Query.AddAggregateParameter(aggParam)
						Return aggParam
					End Get
				End Property


				Private _clause As AggregateClause
			End Class

			''' <summary>
			''' Lazily created once and reused for every aggregate built through this clause.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffAggregateParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = New TearOffAggregateParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			Private _tearOff As TearOffAggregateParameter
			#End Region


			''' <summary>
			''' The first read registers through the tear-off and caches the result; later reads
			''' return the cached parameter without adding another, until AggregateClauseReset.
			''' </summary>
			Public ReadOnly Property CodNacao_ticms() As AggregateParameter
				Get
					If _CodNacao_ticms_W Is Nothing Then
						_CodNacao_ticms_W = TearOff.CodNacao_ticms
					End If
					Return _CodNacao_ticms_W
				End Get
			End Property

			Public ReadOnly Property UFOrigem_ticms() As AggregateParameter
				Get
					If _UFOrigem_ticms_W Is Nothing Then
						_UFOrigem_ticms_W = TearOff.UFOrigem_ticms
					End If
					Return _UFOrigem_ticms_W
				End Get
			End Property

			Public ReadOnly Property UFDestino_ticms() As AggregateParameter
				Get
					If _UFDestino_ticms_W Is Nothing Then
						_UFDestino_ticms_W = TearOff.UFDestino_ticms
					End If
					Return _UFDestino_ticms_W
				End Get
			End Property

			Public ReadOnly Property AliquotaICMS_ticms() As AggregateParameter
				Get
					If _AliquotaICMS_ticms_W Is Nothing Then
						_AliquotaICMS_ticms_W = TearOff.AliquotaICMS_ticms
					End If
					Return _AliquotaICMS_ticms_W
				End Get
			End Property

			Public ReadOnly Property DataCad_ticms() As AggregateParameter
				Get
					If _DataCad_ticms_W Is Nothing Then
						_DataCad_ticms_W = TearOff.DataCad_ticms
					End If
					Return _DataCad_ticms_W
				End Get
			End Property

			Public ReadOnly Property UsrCad_ticms() As AggregateParameter
				Get
					If _UsrCad_ticms_W Is Nothing Then
						_UsrCad_ticms_W = TearOff.UsrCad_ticms
					End If
					Return _UsrCad_ticms_W
				End Get
			End Property

			Private _CodNacao_ticms_W As AggregateParameter = Nothing
			Private _UFOrigem_ticms_W As AggregateParameter = Nothing
			Private _UFDestino_ticms_W As AggregateParameter = Nothing
			Private _AliquotaICMS_ticms_W As AggregateParameter = Nothing
			Private _DataCad_ticms_W As AggregateParameter = Nothing
			Private _UsrCad_ticms_W As AggregateParameter = Nothing

			''' <summary>
			''' Clears the cached parameters and flushes them from the query together, for the same
			''' reason as WhereClauseReset: either step alone leaves the cache and the query out of
			''' step.
			''' </summary>
			Public Sub AggregateClauseReset()

				_CodNacao_ticms_W = Nothing
				_UFOrigem_ticms_W = Nothing
				_UFDestino_ticms_W = Nothing
				_AliquotaICMS_ticms_W = Nothing
				_DataCad_ticms_W = Nothing
				_UsrCad_ticms_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

			End Sub

			Private _entity As BusinessEntity
		End Class

		''' <summary>
		''' Lazily created once per entity and bound to this entity's Query.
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
	''' Only forwards to the base class. The overload that takes an info object adds validation, a
	''' key lookup and the field copy.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub

	''' <summary>
	''' Selects every column and row from QuerySource and returns the result of LoadFromSql. The
	''' statement has no placeholders, so a Nothing parameter dictionary is passed.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parametros As ListDictionary = Nothing


		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros)

	End Function

	''' <summary>
	''' The three key values go into the dictionary in the order CodNacao, UFOrigem, UFDestino. The
	''' declaration text generated from them comes before the SELECT, and the key predicate is
	''' supplied by GetWherePrimaryKey.
	''' </summary>
	Public Overridable Overloads Function LoadByPrimaryKey(CodNacao_ticms As String, UFDestino_ticms As String, UFOrigem_ticms As String) As Boolean

		Dim parametros As ListDictionary = New ListDictionary
		Dim sqlAccess As String = ""

		parametros.Add(_TabICMSInterestadual.Parameters.CodNacao_ticms, CodNacao_ticms)
		parametros.Add(_TabICMSInterestadual.Parameters.UFOrigem_ticms, UFOrigem_ticms)
		parametros.Add(_TabICMSInterestadual.Parameters.UFDestino_ticms, UFDestino_ticms)

		Dim sqlDeclare As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

		' sqlAccess is still empty here, so this appends "... WHERE " with nothing after it. The
		' predicate is appended only after it is computed below; computing it before this line
		' would put it into the text twice.
		sqlDeclare &= "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlAccess

		sqlAccess = Me.GetWherePrimaryKey()

		sqlDeclare &= sqlAccess

		Return MyBase.LoadFromSql(sqlDeclare, parametros)

	End Function



	''' <summary>
	''' Backing field for ColumnNamesCOM. It is Nothing until the first call.
	''' </summary>
	Private Shadows art As TabICMSInterestadualColumnNames
	''' <summary>
	''' Retorna o objeto TabICMSInterestadualColumnNames
	''' </summary>
	Public Shadows Function ColumnNamesCOM() As TabICMSInterestadualColumnNames

		' Created on first call and then returned every time. It exposes the same strings as
		' ColumnNames to callers that cannot reach that ComVisible(False) class.
		If art Is Nothing Then
			art = New TabICMSInterestadualColumnNames
		End If

		Return art

	End Function

	''' <summary>
	''' Each typed property goes through the base getters and setters, keyed by the ColumnNames
	''' constant, so the constant must match the name of the loaded column.
	''' </summary>
	Public Overridable Property CodNacao_ticms As String
		Get
			Return MyBase.GetString(ColumnNames.CodNacao_ticms)
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(ColumnNames.CodNacao_ticms, Value)
		End Set
	End Property

	Public Overridable Property UFOrigem_ticms As String
		Get
			Return MyBase.GetString(ColumnNames.UFOrigem_ticms)
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(ColumnNames.UFOrigem_ticms, Value)
		End Set
	End Property

	Public Overridable Property UFDestino_ticms As String
		Get
			Return MyBase.GetString(ColumnNames.UFDestino_ticms)
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(ColumnNames.UFDestino_ticms, Value)
		End Set
	End Property

	''' <summary>
	''' The rate column is handled as Double through GetDouble and SetDouble, unlike the string
	''' columns around it.
	''' </summary>
	Public Overridable Property AliquotaICMS_ticms As Double
		Get
			Return MyBase.GetDouble(ColumnNames.AliquotaICMS_ticms)
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(ColumnNames.AliquotaICMS_ticms, Value)
		End Set
	End Property

	''' <summary>
	''' DataCad_ticms is read and written as DateTime. The string form s_DataCad_ticms below
	''' converts through the base DateTime string helpers.
	''' </summary>
	Public Overridable Property DataCad_ticms As DateTime
		Get
			Return MyBase.GetDateTime(ColumnNames.DataCad_ticms)
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(ColumnNames.DataCad_ticms, Value)
		End Set
	End Property

	Public Overridable Property UsrCad_ticms As String
		Get
			Return MyBase.GetString(ColumnNames.UsrCad_ticms)
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(ColumnNames.UsrCad_ticms, Value)
		End Set
	End Property


	''' <summary>
	''' Gives a string view in which a null column reads as String.Empty and writing String.Empty
	''' sets the column to null. Any other text is converted by SetStringAsString and stored through
	''' the typed setter. For example, assigning "" and reading back yields "", with the column
	''' itself null, so empty and null cannot be told apart here.
	''' </summary>
	Public Overridable Property s_CodNacao_ticms As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.CodNacao_ticms), String.Empty, MyBase.GetStringAsString(ColumnNames.CodNacao_ticms))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodNacao_ticms)
			Else
				Me.CodNacao_ticms = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UFOrigem_ticms As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.UFOrigem_ticms), String.Empty, MyBase.GetStringAsString(ColumnNames.UFOrigem_ticms))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UFOrigem_ticms)
			Else
				Me.UFOrigem_ticms = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UFDestino_ticms As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.UFDestino_ticms), String.Empty, MyBase.GetStringAsString(ColumnNames.UFDestino_ticms))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UFDestino_ticms)
			Else
				Me.UFDestino_ticms = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Non-empty text is turned into a Double by SetDoubleAsString before it reaches
	''' AliquotaICMS_ticms, and reading formats the stored Double back through GetDoubleAsString.
	''' </summary>
	Public Overridable Property s_AliquotaICMS_ticms As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.AliquotaICMS_ticms), String.Empty, MyBase.GetDoubleAsString(ColumnNames.AliquotaICMS_ticms))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.AliquotaICMS_ticms)
			Else
				Me.AliquotaICMS_ticms = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same null mapping as the other string forms, with conversion to and from DateTime done by
	''' the base DateTime string helpers.
	''' </summary>
	Public Overridable Property s_DataCad_ticms As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.DataCad_ticms), String.Empty, MyBase.GetDateTimeAsString(ColumnNames.DataCad_ticms))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataCad_ticms)
			Else
				Me.DataCad_ticms = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_ticms As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.UsrCad_ticms), String.Empty, MyBase.GetStringAsString(ColumnNames.UsrCad_ticms))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrCad_ticms)
			Else
				Me.UsrCad_ticms = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property


	''' <summary>
	''' The column list and the "?" list come from the same loop over the parameters that
	''' CreateParameters appended, so each column lines up with its placeholder. Adding a parameter
	''' there is enough to extend the INSERT.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As Command = New Command
		Dim docs As StringBuilder = New StringBuilder()
		Dim values As StringBuilder = New StringBuilder()

		Dim Parameter As Parameter
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		For Each Parameter In cmd.Parameters
			docs.Append("[")
			' Stripping "@" turns "@UFOrigem_ticms" into the column UFOrigem_ticms, so each
			' parameter name must be the column name with "@" in front.
			docs.Append(Parameter.Name.Replace("@", ""))
			docs.Append("],")

			values.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma, which relies on at least one parameter
		' being present. With the six parameters this yields INSERT INTO [TabICMSInterestadual]
		' ([CodNacao_ticms],...,[UsrCad_ticms]) VALUES (?,?,?,?,?,?).
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, docs.ToString(0, docs.Length - 1), values.ToString(0, values.Length - 1))

		Return (cmd)

	End Function

	''' <summary>
	''' Appends all six parameters, then lets the base GetSQLUpdate build the statement text from
	''' that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As Command = New Command
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		Dim strSQL As String
		strSQL = MyBase.GetSQLUpdate(cmd.Parameters)

		cmd.CommandText = strSQL

		Return (cmd)


	End Function

	''' <summary>
	''' Only the three key parameters are appended. The declaration text generated from them is
	''' placed before the DELETE, and the WHERE predicate comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim AccessCommand As StringBuilder = New StringBuilder()
		Dim cmd As Command = New Command
		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(_TabICMSInterestadual.Parameters.CodNacao_ticms)
		cmd.Parameters.Append(_TabICMSInterestadual.Parameters.UFOrigem_ticms)
		cmd.Parameters.Append(_TabICMSInterestadual.Parameters.UFDestino_ticms)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()


		Return (cmd)

	End Function


	''' <summary>
	''' The order of these appends fixes the column and placeholder order of the INSERT and the
	''' parameter order handed to GetSQLUpdate.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(_TabICMSInterestadual.Parameters.CodNacao_ticms)
		cmd.Parameters.Append(_TabICMSInterestadual.Parameters.UFOrigem_ticms)
		cmd.Parameters.Append(_TabICMSInterestadual.Parameters.UFDestino_ticms)
		cmd.Parameters.Append(_TabICMSInterestadual.Parameters.AliquotaICMS_ticms)
		cmd.Parameters.Append(_TabICMSInterestadual.Parameters.DataCad_ticms)
		cmd.Parameters.Append(_TabICMSInterestadual.Parameters.UsrCad_ticms)

	End Sub

	''' <summary>
	''' Override that gives the base class the three key column names. AddNew, Delete and the key
	''' lookups work against the key described here.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Return New String() {"CodNacao_ticms", "UFDestino_ticms", "UFOrigem_ticms"}

	End Function

	''' <summary>
	''' Index at or past RowCount moves to the last row. Zero or a negative index goes to the
	''' first row. Otherwise the cursor moves Index times from the first row, so Index 3 lands on
	''' the fourth row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		If Index >= MyBase.RowCount Then

			MyBase.Rewind()

			' The upper bound RowCount - 2 gives RowCount - 1 moves after Rewind. With 5 rows, i
			' runs from 0 to 3, so four moves land on row 5. With 0 rows the loop does not run.
			For i As Integer = 0 To MyBase.RowCount - 2

				MyBase.MoveNext()

			Next

		ElseIf Index <= 0 Then

			MyBase.Rewind()

		Else

			MyBase.Rewind()

			For i As Integer = 0 To Index - 1

				MyBase.MoveNext()

			Next
		End If

	End Sub


		''' <summary>
		''' The proxy is created on first read and handed to Query.SetJoins at that moment only.
		''' Later reads return the same proxy, so joins added through it stay attached to this
		''' entity's query.
		''' </summary>
		Public Shadows ReadOnly Property Joins() As JoinsProxy
			Get
				If _joins Is Nothing Then
					_joins = New JoinsProxy()
					MyBase.Query.SetJoins(_joins)
				End If
				Return _joins
			End Get
		End Property

		Private _joins As JoinsProxy = Nothing

		''' <summary>
		''' Wraps one JoinParameter and offers per-column join conditions on this table, plus
		''' AddJoinCondition for conditions against another joined alias.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class JoinClause

#Region "JoinParameter TearOff's"
			''' <summary>
			''' Unlike the Where tear-off, each property here first looks the column name up in
			''' JoinConditions and returns an existing condition. Repeated reads therefore never add
			''' a duplicate.
			''' </summary>
			<System.Runtime.InteropServices.ComVisible(False)>
			Public Class TearOffJoinParameter

				Public Sub New(ByVal clause As JoinParameter)
					Me._clause = clause
				End Sub


				Public ReadOnly Property CodNacao_ticms() As JoinCondition
					Get

						Dim condition As JoinCondition

						If (_clause.JoinConditions.ContainsKey("CodNacao_ticms")) Then
							condition = _clause.JoinConditions("CodNacao_ticms")
						Else
							' A new condition uses Operand.Equal and is tagged with the table name
							' TabICMSInterestadual. It is stored on the JoinParameter through
							' AddJoinCondition.
							condition = New JoinCondition(ColumnNames.CodNacao_ticms, Parameters.CodNacao_ticms, "", WhereParameter.Operand.Equal, False, Nothing, "TabICMSInterestadual")

							_clause.AddJoinCondition(condition)
						End If

						Return condition

					End Get
				End Property


				Public ReadOnly Property UFOrigem_ticms() As JoinCondition
					Get

						Dim condition As JoinCondition

						If (_clause.JoinConditions.ContainsKey("UFOrigem_ticms")) Then
							condition = _clause.JoinConditions("UFOrigem_ticms")
						Else
							condition = New JoinCondition(ColumnNames.UFOrigem_ticms, Parameters.UFOrigem_ticms, "", WhereParameter.Operand.Equal, False, Nothing, "TabICMSInterestadual")

							_clause.AddJoinCondition(condition)
						End If

						Return condition

					End Get
				End Property


				Public ReadOnly Property UFDestino_ticms() As JoinCondition
					Get

						Dim condition As JoinCondition

						If (_clause.JoinConditions.ContainsKey("UFDestino_ticms")) Then
							condition = _clause.JoinConditions("UFDestino_ticms")
						Else
							condition = New JoinCondition(ColumnNames.UFDestino_ticms, Parameters.UFDestino_ticms, "", WhereParameter.Operand.Equal, False, Nothing, "TabICMSInterestadual")

							_clause.AddJoinCondition(condition)
						End If

						Return condition

					End Get
				End Property


				Public ReadOnly Property AliquotaICMS_ticms() As JoinCondition
					Get

						Dim condition As JoinCondition

						If (_clause.JoinConditions.ContainsKey("AliquotaICMS_ticms")) Then
							condition = _clause.JoinConditions("AliquotaICMS_ticms")
						Else
							condition = New JoinCondition(ColumnNames.AliquotaICMS_ticms, Parameters.AliquotaICMS_ticms, "", WhereParameter.Operand.Equal, False, Nothing, "TabICMSInterestadual")

							_clause.AddJoinCondition(condition)
						End If

						Return condition

					End Get
				End Property


				Public ReadOnly Property DataCad_ticms() As JoinCondition
					Get

						Dim condition As JoinCondition

						If (_clause.JoinConditions.ContainsKey("DataCad_ticms")) Then
							condition = _clause.JoinConditions("DataCad_ticms")
						Else
							condition = New JoinCondition(ColumnNames.DataCad_ticms, Parameters.DataCad_ticms, "", WhereParameter.Operand.Equal, False, Nothing, "TabICMSInterestadual")

							_clause.AddJoinCondition(condition)
						End If

						Return condition

					End Get
				End Property


				Public ReadOnly Property UsrCad_ticms() As JoinCondition
					Get

						Dim condition As JoinCondition

						If (_clause.JoinConditions.ContainsKey("UsrCad_ticms")) Then
							condition = _clause.JoinConditions("UsrCad_ticms")
						Else
							condition = New JoinCondition(ColumnNames.UsrCad_ticms, Parameters.UsrCad_ticms, "", WhereParameter.Operand.Equal, False, Nothing, "TabICMSInterestadual")

							_clause.AddJoinCondition(condition)
						End If

						Return condition

					End Get
				End Property


				Private _clause As JoinParameter
			End Class
#End Region

			''' <summary>
			''' These caches belong to one JoinClause instance. A new JoinClause around the same
			''' JoinParameter starts with all of them at Nothing.
			''' </summary>
			Private _CodNacao_ticms_J As JoinCondition = Nothing

			Private _UFOrigem_ticms_J As JoinCondition = Nothing

			Private _UFDestino_ticms_J As JoinCondition = Nothing

			Private _AliquotaICMS_ticms_J As JoinCondition = Nothing

			Private _DataCad_ticms_J As JoinCondition = Nothing

			Private _UsrCad_ticms_J As JoinCondition = Nothing

			Public Sub New(ByVal JParameter As JoinParameter)
				Me._joinparameter = JParameter
			End Sub

			''' <summary>
			''' The tear-off is built on the JoinParameter rather than on this clause, so conditions
			''' it creates live in that parameter's JoinConditions.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = New TearOffJoinParameter(Me._joinparameter)
					End If

					Return _tearOff
				End Get
			End Property

			Private _tearOff As TearOffJoinParameter

			''' <summary>
			''' Both result-column methods only forward to the wrapped JoinParameter and keep no
			''' state here.
			''' </summary>
			Public Sub AddResultColumn(ColumnName As String)
				Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub

			Public Sub ClearResultColumn()
				Me._joinparameter.ClearResultColumnFromJoinedTable()
			End Sub

			''' <summary>
			''' Clears the JoinConditions dictionary and the cached fields together. Clearing only
			''' the dictionary would leave the getters returning conditions that are no longer part
			''' of the join.
			''' </summary>
			Protected Sub ClearJoinConditions()
				Me._joinparameter.JoinConditions.Clear()
				Me._CodNacao_ticms_J = Nothing
				Me._UFOrigem_ticms_J = Nothing
				Me._UFDestino_ticms_J = Nothing
				Me._AliquotaICMS_ticms_J = Nothing
				Me._DataCad_ticms_J = Nothing
				Me._UsrCad_ticms_J = Nothing
			End Sub

			''' <summary>
			''' Builds a condition linking a column of this table's join to ColumnParameter. The key
			''' is the bare column name when FromJoinClause is Nothing, or an alias-qualified name
			''' otherwise. An existing condition under the same key is returned instead of adding
			''' another, and the table argument passed on creation is Nothing.
			''' </summary>
			Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

				Dim FieldName As String

				If (FromJoinClause Is Nothing) Then
					FieldName = ColumnParameter.Name.Replace("@", "")
				Else
					' For a FromJoinClause whose JoinedAlias is T2 and the parameter
					' @UFOrigem_ticms, FieldName becomes [T2].[UFOrigem_ticms].
					FieldName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
				End If

				Dim jc As JoinCondition

				If (Me._joinparameter.JoinConditions.ContainsKey(FieldName)) Then
					jc = Me._joinparameter.JoinConditions(FieldName)
				Else
					jc = New JoinCondition(FieldName, ColumnParameter, "", Operand, False, Nothing, Nothing)
					Me._joinparameter.AddJoinCondition(jc)
				End If

				Return jc
			End Function
			Private _joinparameter As JoinParameter


			''' <summary>
			''' The first read fetches the condition through the tear-off and caches it; later reads
			''' on this JoinClause instance return the cached condition.
			''' </summary>
			Public ReadOnly Property CodNacao_ticms() As JoinCondition
				Get
					If _CodNacao_ticms_J Is Nothing Then
						_CodNacao_ticms_J = TearOff.CodNacao_ticms
					End If
					Return _CodNacao_ticms_J
				End Get
			End Property

			Public ReadOnly Property UFOrigem_ticms() As JoinCondition
				Get
					If _UFOrigem_ticms_J Is Nothing Then
						_UFOrigem_ticms_J = TearOff.UFOrigem_ticms
					End If
					Return _UFOrigem_ticms_J
				End Get
			End Property

			Public ReadOnly Property UFDestino_ticms() As JoinCondition
				Get
					If _UFDestino_ticms_J Is Nothing Then
						_UFDestino_ticms_J = TearOff.UFDestino_ticms
					End If
					Return _UFDestino_ticms_J
				End Get
			End Property

			Public ReadOnly Property AliquotaICMS_ticms() As JoinCondition
				Get
					If _AliquotaICMS_ticms_J Is Nothing Then
						_AliquotaICMS_ticms_J = TearOff.AliquotaICMS_ticms
					End If
					Return _AliquotaICMS_ticms_J
				End Get
			End Property

			Public ReadOnly Property DataCad_ticms() As JoinCondition
				Get
					If _DataCad_ticms_J Is Nothing Then
						_DataCad_ticms_J = TearOff.DataCad_ticms
					End If
					Return _DataCad_ticms_J
				End Get
			End Property

			Public ReadOnly Property UsrCad_ticms() As JoinCondition
				Get
					If _UsrCad_ticms_J Is Nothing Then
						_UsrCad_ticms_J = TearOff.UsrCad_ticms
					End If
					Return _UsrCad_ticms_J
				End Get
			End Property

		End Class

		''' <summary>
		''' Indexer wrapper over the base join list that returns typed JoinClause objects by alias.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class JoinsProxy
			Inherits DynamicQuery.ListJoinsParameter

		#Region "Referencia das tabelas"

			Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
				Get
					' Each lookup wraps the same JoinParameter in a new JoinClause, so its caches
					' start empty. Conditions read through it still come from JoinConditions, so
					' nothing is duplicated. An unknown alias yields Nothing, so callers must
					' check the result before use.
					If MyBase.Contains(JoinedAlias) Then
						Return (New JoinClause(MyBase.Item(JoinedAlias)))
					Else
						Return Nothing
					End If
				End Get
			End Property

		#End Region


		End Class


	''' <summary>
	''' Entry point for info validation used by AddNew, Insert and Alter. Any failure from the null
	''' checks propagates unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objTabICMSInterestadualInfo As TabICMSInterestadualInfo)

		Try

			ValidaDadosNotNull(objTabICMSInterestadualInfo)

		Catch
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal CodNacao_ticms As String, ByVal UFDestino_ticms As String, ByVal UFOrigem_ticms As String)

	End Sub

	''' <summary>
	''' Collects the names of every missing required field into one comma-terminated string and
	''' throws ExceptionValoresInvalidos once, so the caller sees all failures together.
	''' AliquotaICMS_ticms is not checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objTabICMSInterestadualInfo As TabICMSInterestadualInfo)

		Dim erros As String = ""

		Try


			If objTabICMSInterestadualInfo.CodNacao_ticms Is Nothing Then
				erros = erros + "CodNacao_ticms,"
			End If

			If objTabICMSInterestadualInfo.UFOrigem_ticms Is Nothing Then
				erros = erros + "UFOrigem_ticms,"
			End If

			If objTabICMSInterestadualInfo.UFDestino_ticms Is Nothing Then
				erros = erros + "UFDestino_ticms,"
			End If

			If objTabICMSInterestadualInfo.DataCad_ticms = "#12:00:00 AM#" Then
				erros = erros + "DataCad_ticms,"
			End If

			If objTabICMSInterestadualInfo.UsrCad_ticms Is Nothing Then
				erros = erros + "UsrCad_ticms,"
			End If


			' For example, if CodNacao_ticms and UsrCad_ticms are Nothing, erros is
			' "CodNacao_ticms,UsrCad_ticms," and that text is passed as the exception's second
			' argument.
			If erros <> "" Then
				Throw New Talledex.UAU.Repositorio.ExceptionValoresInvalidos("", erros)
			End If


		Catch ex As Exception

			Throw

		End Try

	End Sub


	''' <summary>
	''' Works as an in-memory upsert. After validation it makes the row with the info's key current,
	''' or adds a new row when none matches, then copies all six fields into the current row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objTabICMSInterestadualInfo As TabICMSInterestadualInfo)

		Try

			ValidaDados(objTabICMSInterestadualInfo)

			' The key search runs only when rows are loaded. EOF after FindByPrimaryKey means no
			' match, so a row is added; otherwise the matching row stays current and is
			' overwritten below.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objTabICMSInterestadualInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' The key fields are copied too, which fills them in on a newly added row and rewrites
			' them with the same values on a found row.
			Me.CodNacao_ticms = objTabICMSInterestadualInfo.CodNacao_ticms

			Me.UFOrigem_ticms = objTabICMSInterestadualInfo.UFOrigem_ticms

			Me.UFDestino_ticms = objTabICMSInterestadualInfo.UFDestino_ticms

			Me.AliquotaICMS_ticms = objTabICMSInterestadualInfo.AliquotaICMS_ticms

			Me.DataCad_ticms = objTabICMSInterestadualInfo.DataCad_ticms

			Me.UsrCad_ticms = objTabICMSInterestadualInfo.UsrCad_ticms


		Catch
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validation throws before the base Insert runs, so an info missing required fields never
	''' reaches it.
	''' </summary>
	Public Sub Insert(ByVal objTabICMSInterestadualInfo As TabICMSInterestadualInfo)

		Try

			ValidaDados(objTabICMSInterestadualInfo)

			MyBase.Insert(objTabICMSInterestadualInfo)

		Catch
			Throw
		End Try

	End Sub

	''' <summary>
	''' Same order as Insert: validation must pass before the base Alter is called.
	''' </summary>
	Public Sub Alter(ByVal objTabICMSInterestadualInfo As TabICMSInterestadualInfo)

		Try

			ValidaDados(objTabICMSInterestadualInfo)

			MyBase.Alter(objTabICMSInterestadualInfo)

		Catch
			Throw
		End Try

	End Sub


	''' <summary>
	''' Builds an info holding only the three key values, with the other fields left unset, and
	''' delegates to Delete(info).
	''' </summary>
	Public Sub Delete(ByVal CodNacao_ticms As String, ByVal UFDestino_ticms As String, ByVal UFOrigem_ticms As String)

		Try

			ValidaDELETE(CodNacao_ticms, UFDestino_ticms, UFOrigem_ticms)

			Dim objTabICMSInterestadualInfo As New TabICMSInterestadualInfo()

			objTabICMSInterestadualInfo.CodNacao_ticms = CodNacao_ticms

			objTabICMSInterestadualInfo.UFOrigem_ticms = UFOrigem_ticms

			objTabICMSInterestadualInfo.UFDestino_ticms = UFDestino_ticms

			Me.Delete(objTabICMSInterestadualInfo)

		Catch
			Throw
		End Try

	End Sub

	''' <summary>
	''' Calls the base Delete with the info, then also removes the matching row from the loaded rows
	''' so the in-memory set matches.
	''' </summary>
	Public Sub Delete(ByVal objTabICMSInterestadualInfo As TabICMSInterestadualInfo)

		Dim TabICMSInterestadualColl As _TabICMSInterestadual
		TabICMSInterestadualColl = New TabICMSInterestadual

		Try

			ValidaDELETE(objTabICMSInterestadualInfo.CodNacao_ticms, objTabICMSInterestadualInfo.UFDestino_ticms, objTabICMSInterestadualInfo.UFOrigem_ticms)

			MyBase.Delete(objTabICMSInterestadualInfo)

			' With no rows loaded there is nothing local to remove, so the method ends here.
			If MyBase.RowCount = 0 Then
				Exit Sub
			End If

			' The lookup below moves the cursor, so the position and filter are saved first and
			' restored at the end. An exception between these two calls skips the restore, because
			' the Catch only rethrows.
			MyBase.ArmazenarPosicaoEFiltro()

			' A fresh info carrying only the key fields is used for the lookup, so the search
			' depends on the key alone.
			Dim Info As New TabICMSInterestadualInfo()

			Info.CodNacao_ticms = objTabICMSInterestadualInfo.CodNacao_ticms

			Info.UFOrigem_ticms = objTabICMSInterestadualInfo.UFOrigem_ticms

			Info.UFDestino_ticms = objTabICMSInterestadualInfo.UFDestino_ticms

			MyBase.FindByPrimaryKey(Info)

			' Only a found row is removed. Delete and AcceptChanges both use adAffectCurrent, so
			' they act on that one record alone.
			If Not Me.DefaultView.EOF Then
				Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
				Me.AcceptChanges(AffectEnum.adAffectCurrent)
			End If

			MyBase.RestaurarPosicaoFiltro()

		Catch
			Throw
		End Try

	End Sub

	''' <summary>
	''' Returns a new snapshot object on each call, copied from the current row. Later edits to the
	''' entity do not change an info returned earlier.
	''' </summary>
	Public Function GetInfoData() As TabICMSInterestadualInfo

		Dim objTabICMSInterestadualInfo As New TabICMSInterestadualInfo()

		' The fields are copied only when there is a current row, that is, when the view is at
		' neither BOF nor EOF. Otherwise an info with unset fields is returned.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			objTabICMSInterestadualInfo.CodNacao_ticms = Me.CodNacao_ticms

			objTabICMSInterestadualInfo.UFOrigem_ticms = Me.UFOrigem_ticms

			objTabICMSInterestadualInfo.UFDestino_ticms = Me.UFDestino_ticms

			objTabICMSInterestadualInfo.AliquotaICMS_ticms = Me.AliquotaICMS_ticms

			objTabICMSInterestadualInfo.DataCad_ticms = Me.DataCad_ticms

			objTabICMSInterestadualInfo.UsrCad_ticms = Me.UsrCad_ticms


		End If

		Return objTabICMSInterestadualInfo

	End Function

		Private Class MyFields
			Public Property CodNacao_ticms As UAUADODB.Field
			Public Property UFOrigem_ticms As UAUADODB.Field
			Public Property UFDestino_ticms As UAUADODB.Field
			Public Property AliquotaICMS_ticms As UAUADODB.Field
			Public Property DataCad_ticms As UAUADODB.Field
			Public Property UsrCad_ticms As UAUADODB.Field
		End Class

		#Region "Parameters"
		''' <summary>
		''' Each property calls CriaADODBAParameter again on every read rather than caching a
		''' result. The names carry the "@" prefix that GetInsertCommand strips to get column names.
		''' The three key columns are declared VarChar with size 5, and UsrCad_ticms VarChar with
		''' size 8.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class Parameters

			Public Shared ReadOnly Property CodNacao_ticms As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CodNacao_ticms", SqlDbType.VarChar, 5)
				End Get
			End Property

			Public Shared ReadOnly Property UFOrigem_ticms As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@UFOrigem_ticms", SqlDbType.VarChar, 5)
				End Get
			End Property

			Public Shared ReadOnly Property UFDestino_ticms As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@UFDestino_ticms", SqlDbType.VarChar, 5)
				End Get
			End Property

			Public Shared ReadOnly Property AliquotaICMS_ticms As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@AliquotaICMS_ticms", DataTypeEnum.adDouble, 18, CShort(15))
				End Get
			End Property

			Public Shared ReadOnly Property DataCad_ticms As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ticms", SqlDbType.DateTime, 0)
				End Get
			End Property

			Public Shared ReadOnly Property UsrCad_ticms As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ticms", SqlDbType.VarChar, 8)
				End Get
			End Property

		End Class
		#End Region

		#Region "ColumnNames"
		''' <summary>
		''' Constants used as column keys by the typed properties, the clause builders and the
		''' parameter-backed conditions. They must match the column names in the loaded rows.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class ColumnNames

			Public Const CodNacao_ticms As String = "CodNacao_ticms"
			Public Const UFOrigem_ticms As String = "UFOrigem_ticms"
			Public Const UFDestino_ticms As String = "UFDestino_ticms"
			Public Const AliquotaICMS_ticms As String = "AliquotaICMS_ticms"
			Public Const DataCad_ticms As String = "DataCad_ticms"
			Public Const UsrCad_ticms As String = "UsrCad_ticms"

		End Class
		#End Region

		''' <summary>
		''' COM-exposed copy of the ColumnNames strings, returned by ColumnNamesCOM. Its values must
		''' be kept identical to the constants above.
		''' </summary>
		<Microsoft.VisualBasic.ComClass()>
		Public Class TabICMSInterestadualColumnNames

			Public ReadOnly Property CodNacao_ticms() As String
				Get
					Return "CodNacao_ticms"
				End Get
			End Property

			Public ReadOnly Property UFOrigem_ticms() As String
				Get
					Return "UFOrigem_ticms"
				End Get
			End Property

			Public ReadOnly Property UFDestino_ticms() As String
				Get
					Return "UFDestino_ticms"
				End Get
			End Property

			Public ReadOnly Property AliquotaICMS_ticms() As String
				Get
					Return "AliquotaICMS_ticms"
				End Get
			End Property

			Public ReadOnly Property DataCad_ticms() As String
				Get
					Return "DataCad_ticms"
				End Get
			End Property

			Public ReadOnly Property UsrCad_ticms() As String
				Get
					Return "UsrCad_ticms"
				End Get
			End Property


		End Class

End Class
