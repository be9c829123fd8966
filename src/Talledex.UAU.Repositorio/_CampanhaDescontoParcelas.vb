' Maps a five-column table to an entity built on SqlClientEntity: typed properties read and write
' the current row through GetField and the base getters and setters, and each s_ property adds a
' string form in which an empty string stands for a null column. GetInsertCommand,
' GetUpdateCommand and GetDeleteCommand build ADODB text commands from parameters supplied by the
' Parameters class, and Num_cdp is the single key and identity column. The Where, Aggregate and
' Joins clauses each register conditions on the entity's shared Query object, which later loads
' read from. The Info-based AddNew, Insert, Alter and Delete methods validate an info object, then
' delegate to the base class and keep the loaded recordset in step.
Imports System.Collections.Specialized

Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery

Public MustInherit Class _CampanhaDescontoParcelas
	Inherits SqlClientEntity

#Region "CampanhaDescontoParcelasColumnNames Class"
	''' <summary>
	''' Exposes the ColumnNames constants as instance properties for COM callers, because
	''' ColumnNames itself is ComVisible(False); each getter returns the matching constant
	''' unchanged.
	''' </summary>
	<ComClass()>
	Public Class CampanhaDescontoParcelasColumnNames

		Public ReadOnly Property Num_cdp As String
			Get
				Return ColumnNames.Num_cdp
			End Get
		End Property

		Public ReadOnly Property NumCd_cdp As String
			Get
				Return ColumnNames.NumCd_cdp
			End Get
		End Property

		Public ReadOnly Property TipoPar_cdp As String
			Get
				Return ColumnNames.TipoPar_cdp
			End Get
		End Property

		Public ReadOnly Property DataCad_cdp As String
			Get
				Return ColumnNames.DataCad_cdp
			End Get
		End Property

		Public ReadOnly Property UsrCad_cdp As String
			Get
				Return ColumnNames.UsrCad_cdp
			End Get
		End Property

	End Class
#End Region

#Region "Prefixed Column Names"
	''' <summary>
	''' These constants are the column keys used by GetField, IsColumnNull, SetColumnNull, the
	''' where, aggregate and join parameters, and the primary key list. Changing a value changes the
	''' column name in every piece of SQL built here.
	''' </summary>
	<ComVisible(False)>Public Class ColumnNames

		Public Const Num_cdp As String = "Num_cdp"
		Public Const NumCd_cdp As String = "NumCd_cdp"
		Public Const TipoPar_cdp As String = "TipoPar_cdp"
		Public Const DataCad_cdp As String = "DataCad_cdp"
		Public Const UsrCad_cdp As String = "UsrCad_cdp"

	End Class
#End Region

#Region "Properties"
	''' <summary>
	''' Each typed getter passes both the cached Field slot and the column name to GetField, then
	''' reads the value with the base typed accessor. The setter resolves the same field the same
	''' way, so reads and writes always address the same column of the current row.
	''' </summary>
	Public Overridable Property Num_cdp As Integer
		Get
			Dim data_ As Integer = Me.GetInteger(Me.GetField(Me.fields.Num_cdp _
					, ColumnNames.Num_cdp))

			Return data_
		End Get
		Set(ByVal Value As Integer)
			Me.SetInteger(Me.GetField(Me.fields.Num_cdp _
					, ColumnNames.Num_cdp), Value)
		End Set
	End Property

	Public Overridable Property NumCd_cdp As Integer
		Get
			Dim data_ As Integer = Me.GetInteger(Me.GetField(Me.fields.NumCd_cdp _
					, ColumnNames.NumCd_cdp))

			Return data_
		End Get
		Set(ByVal Value As Integer)
			Me.SetInteger(Me.GetField(Me.fields.NumCd_cdp _
					, ColumnNames.NumCd_cdp), Value)
		End Set
	End Property

	Public Overridable Property TipoPar_cdp As String
		Get
			Dim data_ As String = Me.GetString(Me.GetField(Me.fields.TipoPar_cdp _
					, ColumnNames.TipoPar_cdp))

			Return data_
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(Me.fields.TipoPar_cdp _
					, ColumnNames.TipoPar_cdp), Value)
		End Set
	End Property

	Public Overridable Property DataCad_cdp As DateTime
		Get
			Dim data_ As DateTime = Me.GetDateTime(Me.GetField(Me.fields.DataCad_cdp _
					, ColumnNames.DataCad_cdp))

			Return data_
		End Get
		Set(ByVal Value As DateTime)
			Me.SetDateTime(Me.GetField(Me.fields.DataCad_cdp _
					, ColumnNames.DataCad_cdp), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_cdp As String
		Get
			Dim data_ As String = Me.GetString(Me.GetField(Me.fields.UsrCad_cdp _
					, ColumnNames.UsrCad_cdp))

			Return data_
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(Me.fields.UsrCad_cdp _
					, ColumnNames.UsrCad_cdp), Value)
		End Set
	End Property

#End Region

#Region "String Properties"

	''' <summary>
	''' In the string form, null and empty string are treated as the same thing. Reading a null
	''' column yields an empty string. Assigning an empty string nulls the column. Any other value
	''' is converted by SetIntegerAsString and stored through Num_cdp, so "42" sets the integer 42.
	''' </summary>
	Public Overridable Property s_Num_cdp As String
		Get
			If Me.IsColumnNull(ColumnNames.Num_cdp) Then
				Return String.Empty
			End If

			Return Me.GetIntegerAsString(Me.GetField(Me.fields.Num_cdp _
				, ColumnNames.Num_cdp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Num_cdp)
			Else
				Me.Num_cdp = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same rules as s_Num_cdp: an empty string nulls the column, and any other text goes through
	''' SetIntegerAsString into NumCd_cdp.
	''' </summary>
	Public Overridable Property s_NumCd_cdp As String
		Get
			If Me.IsColumnNull(ColumnNames.NumCd_cdp) Then
				Return String.Empty
			End If

			Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumCd_cdp _
				, ColumnNames.NumCd_cdp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumCd_cdp)
			Else
				Me.NumCd_cdp = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The string column round-trips through GetStringAsString and SetStringAsString. Because an
	''' empty string writes null, there is no way to store an empty but non-null value through this
	''' property.
	''' </summary>
	Public Overridable Property s_TipoPar_cdp As String
		Get
			If Me.IsColumnNull(ColumnNames.TipoPar_cdp) Then
				Return String.Empty
			End If

			Return Me.GetStringAsString(Me.GetField(Me.fields.TipoPar_cdp _
				, ColumnNames.TipoPar_cdp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.TipoPar_cdp)
			Else
				Me.TipoPar_cdp = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The date goes through GetDateTimeAsString and SetDateTimeAsString. An empty string nulls the
	''' column, so callers must not pass an empty string to mean a default date.
	''' </summary>
	Public Overridable Property s_DataCad_cdp As String
		Get
			If Me.IsColumnNull(ColumnNames.DataCad_cdp) Then
				Return String.Empty
			End If

			Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataCad_cdp _
				, ColumnNames.DataCad_cdp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataCad_cdp)
			Else
				Me.DataCad_cdp = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Follows the same empty-means-null rule as s_TipoPar_cdp.
	''' </summary>
	Public Overridable Property s_UsrCad_cdp As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_cdp) Then
				Return String.Empty
			End If

			Return Me.GetStringAsString(Me.GetField(Me.fields.UsrCad_cdp _
				, ColumnNames.UsrCad_cdp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.UsrCad_cdp)
			Else
				Me.UsrCad_cdp = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "Where Clause"
	''' <summary>
	''' The clause is created on first access and then reused for the life of the entity. Its cached
	''' parameters therefore persist across calls until WhereClauseReset runs.
	''' </summary>
	Public ReadOnly Property [Where]() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = new WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Created once per entity on first access, like Where. AggregateClauseReset clears what it has
	''' registered.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = new AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "GetInsertCommand Method"

	''' <summary>
	''' The insert text is built from the same parameter list that is bound at run time. ADO binds
	''' the ? markers by position, so the order of the markers must match the order in which
	''' CreateParameters appends the parameters.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim ent As UAUADODB.Command = new UAUADODB.CommandClass()
		Dim sql, sqlParameters As System.Text.StringBuilder
		sql = new System.Text.StringBuilder
		sqlParameters = new System.Text.StringBuilder
		ent.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' CreateParameters appends Num_cdp last, which lines it up with the final ? in SELECT ? =
		' SCOPE_IDENTITY().
		CreateParameters(ent)


		' create sql command
		Dim p As UAUADODB.Parameter
		' Every parameter except the identity becomes a bracketed column and a ? marker. With the
		' four other columns, sql ends as "[NumCd_cdp],[TipoPar_cdp],[DataCad_cdp],[UsrCad_cdp],"
		' and sqlParameters ends as "?,?,?,?,".
		For Each p In ent.Parameters
			If p.Name <> Parameters.Num_cdp.Name Then
				sql.Append("[")
				' Stripping "@" turns the parameter name "@UsrCad_cdp" into the column name
				' UsrCad_cdp.
				sql.Append(p.Name.Replace("@", ""))
				sql.Append("],")
				sqlParameters.Append("?,")
			End If
		Next

		' there is an identity column on this table
		Dim identityParameter As UAUADODB.Parameter = new UAUADODB.ParameterClass()
		' The identity parameter is looked up by name in the command's own collection and made an
		' output parameter, so the value SCOPE_IDENTITY returns flows back through it after
		' execution.
		identityParameter = ent.Parameters(Parameters.Num_cdp.Name)
		identityParameter.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
		' ToString(0, Length-1) drops the trailing comma from both builders. The result is INSERT
		' INTO [CampanhaDescontoParcelas] ([NumCd_cdp],...,[UsrCad_cdp]) VALUES (?,?,?,?) followed
		' by SELECT ? = SCOPE_IDENTITY(). If every column were skipped, Length-1 would be -1, so
		' at least one non-identity parameter is required.
		ent.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & " SELECT {3} = SCOPE_IDENTITY()  ", New Object(){ Me.QuerySource,  sql.ToString(0, sql.Length-1),  sqlParameters.ToString(0, sqlParameters.Length-1),  "?"})

		Return ent
	End Function

#End Region

#Region "GetUpdateCommand Method"

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		' create sql command
		Dim ent As UAUADODB.Command = new UAUADODB.CommandClass()
		ent.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(ent)

		' The update text comes from the base GetSQLUpdate, working from the full parameter set,
		' which includes Num_cdp.
		ent.CommandText = Me.GetSQLUpdate(ent.Parameters)

		Return ent

	End Function

#End Region

#Region "GetDeleteCommand Method"

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		' create sql command
		Dim wherePK As System.Text.StringBuilder = New System.Text.StringBuilder
		Dim ent As UAUADODB.Command = new UAUADODB.CommandClass()

		ent.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' A delete needs only the key, so Num_cdp is the only parameter appended.
		ent.Parameters.Append(Parameters.Num_cdp)

		' The text that CriaDeclaracaoParametros produces for the command's parameters is placed
		' before the DELETE statement, and the base GetWherePrimaryKey condition is appended after
		' WHERE.
		ent.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(ent)

		ent.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		Return ent

	End Function

#End Region

#Region "CreateParameters Method"

	''' <summary>
	''' The append order is significant. GetInsertCommand relies on Num_cdp coming last so that it
	''' binds to the trailing identity marker.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.NumCd_cdp)
		cmd.Parameters.Append(Parameters.TipoPar_cdp)
		cmd.Parameters.Append(Parameters.DataCad_cdp)
		cmd.Parameters.Append(Parameters.UsrCad_cdp)
		cmd.Parameters.Append(Parameters.Num_cdp)

	End Sub

#End Region

#Region "GetPrimaryKeyFields Method"

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Num_cdp is both the sole primary key and the identity column. That is why inserts skip
		' it and deletes and key loads filter on it alone.
		Dim fields_() As String = { ColumnNames.Num_cdp }
		Return fields_
	End Function

#End Region

#Region "GetIdentityField Method"

	Protected Overrides Function GetIdentityField() As String
		Return ColumnNames.Num_cdp
	End Function

#End Region

#Region "Item Method"

	''' <summary>
	''' Moves to the zero-based row Index by rewinding and stepping forward, so the cost grows
	''' with Index. For example, Index 2 calls MoveNext twice and lands on the third row. Index
	''' 0 or negative stays on the first row. Index at or past RowCount steps RowCount - 1
	''' times, which leaves the cursor on the last row. With 3 rows that is two MoveNext calls.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer

		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

#End Region

#Region "Parameters"

	''' <summary>
	''' Each property calls CriaADODBAParameter on every access instead of caching the result. The
	''' sizes given are 3 for TipoPar_cdp and 8 for UsrCad_cdp; the other columns pass 0.
	''' </summary>
	<ComVisible(False)>Public class Parameters

		Public Shared ReadOnly Property Num_cdp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_cdp", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCd_cdp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCd_cdp", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoPar_cdp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoPar_cdp", SqlDbType.VarChar, 3)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_cdp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cdp", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_cdp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cdp", SqlDbType.VarChar, 8)
			End Get
		End Property

	End Class
#End Region

#Region "Where Clause"
   <ComVisible(False)>
Public Class WhereClause

	''' <summary>
	''' The entity is stored so that the nested tear-off can reach its Query and QuerySource.
	''' </summary>
	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub

	''' <summary>
	''' The tear-off is created once per clause and reused.
	''' </summary>
	Public ReadOnly Property [TearOff]() As TearOffWhereParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffWhereParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

#Region "TearOff's"
	<ComVisible(False)>
Public class TearOffWhereParameter

	Public Sub New(ByVal clause As WhereClause)
		Me._clause = clause
	End Sub


	''' <summary>
	''' Each access to a tear-off property builds a new equality WhereParameter and adds it to the
	''' entity's Query. Reading TearOff.Num_cdp twice therefore registers two conditions on the same
	''' column.
	''' </summary>
	Public ReadOnly Property Num_cdp() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_cdp, Parameters.Num_cdp, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumCd_cdp() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCd_cdp, Parameters.NumCd_cdp, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property TipoPar_cdp() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPar_cdp, Parameters.TipoPar_cdp, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataCad_cdp() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_cdp, Parameters.DataCad_cdp, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property UsrCad_cdp() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cdp, Parameters.UsrCad_cdp, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	Private _clause as WhereClause
End Class
#End Region

	''' <summary>
	''' The first access goes through TearOff and caches the result, so later reads return the same
	''' WhereParameter without adding another one. For example, Where.Num_cdp read three times
	''' registers one condition, while TearOff.Num_cdp read three times registers three.
	''' </summary>
	Public ReadOnly Property Num_cdp() As WhereParameter
		Get
			If Me._Num_cdp_W Is Nothing Then
				Me._Num_cdp_W = TearOff.Num_cdp
			End If
			Return Me._Num_cdp_W
		End Get
	End Property

	Public ReadOnly Property NumCd_cdp() As WhereParameter
		Get
			If Me._NumCd_cdp_W Is Nothing Then
				Me._NumCd_cdp_W = TearOff.NumCd_cdp
			End If
			Return Me._NumCd_cdp_W
		End Get
	End Property

	Public ReadOnly Property TipoPar_cdp() As WhereParameter
		Get
			If Me._TipoPar_cdp_W Is Nothing Then
				Me._TipoPar_cdp_W = TearOff.TipoPar_cdp
			End If
			Return Me._TipoPar_cdp_W
		End Get
	End Property

	Public ReadOnly Property DataCad_cdp() As WhereParameter
		Get
			If Me._DataCad_cdp_W Is Nothing Then
				Me._DataCad_cdp_W = TearOff.DataCad_cdp
			End If
			Return Me._DataCad_cdp_W
		End Get
	End Property

	Public ReadOnly Property UsrCad_cdp() As WhereParameter
		Get
			If Me._UsrCad_cdp_W Is Nothing Then
				Me._UsrCad_cdp_W = TearOff.UsrCad_cdp
			End If
			Return Me._UsrCad_cdp_W
		End Get
	End Property

	''' <summary>
	''' Clears all five cached parameters and flushes the Query's where list. Both steps are needed:
	''' clearing only the caches would leave the old conditions in the query, and flushing only the
	''' query would leave the caches pointing at parameters that are no longer registered.
	''' </summary>
	Public Sub WhereClauseReset()

		Me._Num_cdp_W = Nothing
		Me._NumCd_cdp_W = Nothing
		Me._TipoPar_cdp_W = Nothing
		Me._DataCad_cdp_W = Nothing
		Me._UsrCad_cdp_W = Nothing
		Me._entity.Query.FlushWhereParameters()

	End Sub

	Private _Num_cdp_W As WhereParameter = Nothing
	Private _NumCd_cdp_W As WhereParameter = Nothing
	Private _TipoPar_cdp_W As WhereParameter = Nothing
	Private _DataCad_cdp_W As WhereParameter = Nothing
	Private _UsrCad_cdp_W As WhereParameter = Nothing

	Private _entity As BusinessEntity
	Private _tearOff As TearOffWhereParameter
End Class
#End Region

#Region "Aggregate Clause"
   <ComVisible(False)>
Public Class AggregateClause

	''' <summary>
	''' Holds the entity whose Query receives the aggregate parameters.
	''' </summary>
	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub

	Public ReadOnly Property [TearOff]() As TearOffAggregateParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffAggregateParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

#Region "AggregateParameter TearOff's"
   <ComVisible(False)>
Public class TearOffAggregateParameter

	Public Sub New(ByVal clause As AggregateClause)
		Me._clause = clause
	End Sub


	''' <summary>
	''' Like the where tear-off, every access creates an AggregateParameter and adds it to the
	''' Query, so repeated reads add duplicates.
	''' </summary>
	Public ReadOnly Property Num_cdp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_cdp, Parameters.Num_cdp)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumCd_cdp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCd_cdp, Parameters.NumCd_cdp)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property TipoPar_cdp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPar_cdp, Parameters.TipoPar_cdp)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataCad_cdp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cdp, Parameters.DataCad_cdp)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property UsrCad_cdp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cdp, Parameters.UsrCad_cdp)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property


	Private _clause as AggregateClause
End Class
#End Region

	''' <summary>
	''' Cached on first use, so reading Aggregate.Num_cdp repeatedly adds a single aggregate until
	''' AggregateClauseReset is called.
	''' </summary>
	Public ReadOnly Property Num_cdp() As AggregateParameter
		Get
			If Me._Num_cdp_W Is Nothing Then
				Me._Num_cdp_W = TearOff.Num_cdp
			End If
			Return Me._Num_cdp_W
		End Get
	End Property

	Public ReadOnly Property NumCd_cdp() As AggregateParameter
		Get
			If Me._NumCd_cdp_W Is Nothing Then
				Me._NumCd_cdp_W = TearOff.NumCd_cdp
			End If
			Return Me._NumCd_cdp_W
		End Get
	End Property

	Public ReadOnly Property TipoPar_cdp() As AggregateParameter
		Get
			If Me._TipoPar_cdp_W Is Nothing Then
				Me._TipoPar_cdp_W = TearOff.TipoPar_cdp
			End If
			Return Me._TipoPar_cdp_W
		End Get
	End Property

	Public ReadOnly Property DataCad_cdp() As AggregateParameter
		Get
			If Me._DataCad_cdp_W Is Nothing Then
				Me._DataCad_cdp_W = TearOff.DataCad_cdp
			End If
			Return Me._DataCad_cdp_W
		End Get
	End Property

	Public ReadOnly Property UsrCad_cdp() As AggregateParameter
		Get
			If Me._UsrCad_cdp_W Is Nothing Then
				Me._UsrCad_cdp_W = TearOff.UsrCad_cdp
			End If
			Return Me._UsrCad_cdp_W
		End Get
	End Property

	''' <summary>
	''' Resets the caches and flushes the Query's aggregate list together, for the same reason as
	''' WhereClauseReset.
	''' </summary>
	Public Sub AggregateClauseReset()

	Me._Num_cdp_W = Nothing
	Me._NumCd_cdp_W = Nothing
	Me._TipoPar_cdp_W = Nothing
	Me._DataCad_cdp_W = Nothing
	Me._UsrCad_cdp_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	End Sub

	Private _Num_cdp_W As AggregateParameter = Nothing
	Private _NumCd_cdp_W As AggregateParameter = Nothing
	Private _TipoPar_cdp_W As AggregateParameter = Nothing
	Private _DataCad_cdp_W As AggregateParameter = Nothing
	Private _UsrCad_cdp_W As AggregateParameter = Nothing

	Private _entity As BusinessEntity
	Private _tearOff As TearOffAggregateParameter
End Class
#End Region

#Region "JoinClause Class"
<ComVisible(False)>
Public Class JoinClause
	''' <summary>
	''' Wraps an existing JoinParameter. All state added through this clause lives in that
	''' parameter's JoinConditions and result columns.
	''' </summary>
	Public Sub New(ByVal JParameter As JoinParameter)
		_joinparameter = JParameter
	End Sub

	Public ReadOnly Property [TearOff]() As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				 _tearOff = new TearOffJoinParameter(_joinparameter)
			End If
			Return _tearOff
		End Get
	End Property

#Region "TearOff's"
   <ComVisible(False)>
Public class TearOffJoinParameter
	Public Sub New(ByVal clause As JoinParameter)
		Me._clause = clause
	End Sub

	''' <summary>
	''' Conditions are keyed by the bare column name. An existing entry is returned as is; a missing
	''' one is created as an equality condition tagged with the CampanhaDescontoParcelas table name.
	''' Unlike the where tear-off, repeated reads therefore never add duplicates.
	''' </summary>
	Public ReadOnly Property Num_cdp() As JoinCondition
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey("Num_cdp") Then
				where = Me._clause.JoinConditions("Num_cdp")
			Else
				where = New JoinCondition("Num_cdp",Parameters.Num_cdp,"",WhereParameter.Operand.Equal,False, Nothing, "CampanhaDescontoParcelas")
				Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property NumCd_cdp() As JoinCondition
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey("NumCd_cdp") Then
				where = Me._clause.JoinConditions("NumCd_cdp")
			Else
				where = New JoinCondition("NumCd_cdp",Parameters.NumCd_cdp,"",WhereParameter.Operand.Equal,False, Nothing, "CampanhaDescontoParcelas")
				Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property TipoPar_cdp() As JoinCondition
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey("TipoPar_cdp") Then
				where = Me._clause.JoinConditions("TipoPar_cdp")
			Else
				where = New JoinCondition("TipoPar_cdp",Parameters.TipoPar_cdp,"",WhereParameter.Operand.Equal,False, Nothing, "CampanhaDescontoParcelas")
				Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property DataCad_cdp() As JoinCondition
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey("DataCad_cdp") Then
				where = Me._clause.JoinConditions("DataCad_cdp")
			Else
				where = New JoinCondition("DataCad_cdp",Parameters.DataCad_cdp,"",WhereParameter.Operand.Equal,False, Nothing, "CampanhaDescontoParcelas")
				Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property UsrCad_cdp() As JoinCondition
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey("UsrCad_cdp") Then
				where = Me._clause.JoinConditions("UsrCad_cdp")
			Else
				where = New JoinCondition("UsrCad_cdp",Parameters.UsrCad_cdp,"",WhereParameter.Operand.Equal,False, Nothing, "CampanhaDescontoParcelas")
				Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property


	Private _clause as JoinParameter
End Class
#End Region

	''' <summary>
	''' Caches the condition for this wrapper. Because JoinsProxy builds a new JoinClause on every
	''' index, the cache lasts only as long as this wrapper, but the keyed lookup in the tear-off
	''' still finds the same condition.
	''' </summary>
	Public ReadOnly Property Num_cdp() As JoinCondition
		Get
			If Me._Num_cdp_J Is Nothing Then
				Me._Num_cdp_J = TearOff.Num_cdp
			End If
			Return Me._Num_cdp_J
		End Get
	End Property

	Public ReadOnly Property NumCd_cdp() As JoinCondition
		Get
			If Me._NumCd_cdp_J Is Nothing Then
				Me._NumCd_cdp_J = TearOff.NumCd_cdp
			End If
			Return Me._NumCd_cdp_J
		End Get
	End Property

	Public ReadOnly Property TipoPar_cdp() As JoinCondition
		Get
			If Me._TipoPar_cdp_J Is Nothing Then
				Me._TipoPar_cdp_J = TearOff.TipoPar_cdp
			End If
			Return Me._TipoPar_cdp_J
		End Get
	End Property

	Public ReadOnly Property DataCad_cdp() As JoinCondition
		Get
			If Me._DataCad_cdp_J Is Nothing Then
				Me._DataCad_cdp_J = TearOff.DataCad_cdp
			End If
			Return Me._DataCad_cdp_J
		End Get
	End Property

	Public ReadOnly Property UsrCad_cdp() As JoinCondition
		Get
			If Me._UsrCad_cdp_J Is Nothing Then
				Me._UsrCad_cdp_J = TearOff.UsrCad_cdp
			End If
			Return Me._UsrCad_cdp_J
		End Get
	End Property


	''' <summary>
	''' Result columns are recorded on the underlying JoinParameter, so they persist after this
	''' JoinClause wrapper is discarded.
	''' </summary>
	Public Sub AddResultColumn(ByVal ColumnName As String)
		Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub

	Public Sub ClearResultColumn()
		Me._joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

	''' <summary>
	''' Clears the shared dictionary and the five caches together. If the caches kept their old
	''' values, they would hand back conditions that are no longer in JoinConditions.
	''' </summary>
	Protected Sub ClearJoinConditions()
		Me._joinparameter.JoinConditions.Clear()
		Me._Num_cdp_J = Nothing
		Me._NumCd_cdp_J = Nothing
		Me._TipoPar_cdp_J = Nothing
		Me._DataCad_cdp_J = Nothing
		Me._UsrCad_cdp_J = Nothing
	End Sub

	''' <summary>
	''' Builds a condition between this join and either the base table or another joined alias.
	''' </summary>
	Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause,ByVal ColumnParameter As UAUADODB.Parameter ,Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

		Dim name As String
		' Without a source clause the key is the bare column name. With one, it is qualified by
		' that clause's alias, so alias X and parameter @NumCd_cdp give "[X].[NumCd_cdp]".
		If FromJoinClause Is Nothing Then
			name = ColumnParameter.Name.Replace("@", "")
		Else
			name = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
		End If

		Dim where As JoinCondition
		' When the key already exists, the stored condition is returned and the Operand argument
		' is ignored. A second call with a different operand does not change the first condition.
		If Me._joinparameter.JoinConditions.ContainsKey(name) Then
			where = Me._joinparameter.JoinConditions(name)
		Else
			where = new JoinCondition(name,ColumnParameter,"",Operand,False, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition(where)
		End If

		Return where
	End Function

	Private _Num_cdp_J As JoinCondition = Nothing
	Private _NumCd_cdp_J As JoinCondition = Nothing
	Private _TipoPar_cdp_J As JoinCondition = Nothing
	Private _DataCad_cdp_J As JoinCondition = Nothing
	Private _UsrCad_cdp_J As JoinCondition = Nothing

	Private _joinparameter As JoinParameter
	Private _tearOff As TearOffJoinParameter
End Class
   <ComVisible(False)>
Public Class JoinsProxy
	Inherits ListJoinsParameter

	''' <summary>
	''' Returns a fresh JoinClause over the named join on every call, and Nothing for an unknown
	''' alias. Callers must therefore check for Nothing before chaining a column access.
	''' </summary>
	Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get
			If MyBase.Contains(JoinedAlias) Then
				Return New JoinClause( MyBase.Item(JoinedAlias) )
			Else
				Return Nothing
			End If
		End Get
	End Property
End Class
#End Region

#Region "Fields"
	''' <summary>
	''' Holds one Field slot per column. The slot is handed to GetField together with the column
	''' name on every typed read and write.
	''' </summary>
	Private fields As New MyFields

	Private Class MyFields
		Public Property Num_cdp As Field
		Public Property NumCd_cdp As Field
		Public Property TipoPar_cdp As Field
		Public Property DataCad_cdp As Field
		Public Property UsrCad_cdp As Field
	End Class
#End Region

#Region "Initialize"

	Public Sub New()
		' QuerySource names the table used by every statement built here: the loads, the insert
		' and delete text, and the join condition tags.
		Me.QuerySource = "CampanhaDescontoParcelas"
	End Sub

#End Region

#Region "AddNew"

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

#End Region

#Region "LoadAll Method"

	Public Function LoadAll() As Boolean

		Dim parameterList As ListDictionary = Nothing

		' No parameters are needed for a full-table read, so the parameter list passed is Nothing.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameterList)

	End Function

#End Region

#Region "LoadByPrimaryKey"

	''' <summary>
	''' Loads the row or rows whose key equals Num_cdp. The same parameter list both drives the
	''' declaration text placed before the SELECT and is passed to LoadFromSql for binding.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_cdp As Integer) As Boolean

Dim parameterList As ListDictionary = New ListDictionary()
	Dim strAllParam As String = ""
		parameterList.Add(_CampanhaDescontoParcelas.Parameters.Num_cdp, Num_cdp)
		Dim strSQL As String = strSQL & UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameterList)
		strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "]" & " WHERE " & strAllParam


		' The key filter comes from the base GetWherePrimaryKey and is appended after WHERE.
		Dim strKey = Me.GetWherePrimaryKey
		strSQL = strSQL & strKey


	Return MyBase.LoadFromSql(strSQL, parameterList)

	End Function

#End Region

#Region "ColumnNames COM Class"

''' <summary>
''' Shadows hides any inherited member named fl. ColumnNamesCOM creates the COM column-name object
''' on first request and then returns that same instance.
''' </summary>
Shadows fl As CampanhaDescontoParcelasColumnNames
	Public Function ColumnNamesCOM() As CampanhaDescontoParcelasColumnNames

		If Me.fl Is Nothing Then
			Me.fl = New CampanhaDescontoParcelasColumnNames()
		End If

		Return Me.fl

	End Function

#End Region

#Region "JOIN Methods"

	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' On first access the proxy is created and registered with Query.SetJoins. Joins added to the
	''' proxy afterwards are the ones the query sees, and no second proxy is ever registered for the
	''' same entity.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If (_joins Is Nothing) Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

#End Region

''' <summary>
''' The single validation entry point used by AddNew, Insert and Alter. The catch rethrows with
''' Throw, which keeps the original stack trace.
''' </summary>
Private Sub ValidaDados(ByVal objCampanhaDescontoParcelasInfo As CampanhaDescontoParcelasInfo)
	Try

		ValidaDadosNotNull(objCampanhaDescontoParcelasInfo)

	Catch ex As Exception
		Throw
	End Try
  	End Sub

Private Sub ValidaDELETE(ByVal Num_cdp As Integer)
End Sub

''' <summary>
''' Collects the names of failing fields into one comma-separated string and throws once at the end,
''' so the caller learns every problem at once. With TipoPar_cdp and UsrCad_cdp both Nothing, the
''' message argument is "TipoPar_cdp,UsrCad_cdp," including the trailing comma. Num_cdp and
''' NumCd_cdp are not checked here.
''' </summary>
Private Sub ValidaDadosNotNull(ByVal objCampanhaDescontoParcelasInfo As CampanhaDescontoParcelasInfo)
	Dim msgErro As String = ""
	Try

		If objCampanhaDescontoParcelasInfo.TipoPar_cdp Is Nothing Then
			msgErro = msgErro & "TipoPar_cdp,"
		End If

		' DataCad_cdp is flagged when it equals the value written in this literal.
		If objCampanhaDescontoParcelasInfo.DataCad_cdp = "#12:00:00 AM#" Then
			msgErro = msgErro & "DataCad_cdp,"
		End If

		If objCampanhaDescontoParcelasInfo.UsrCad_cdp Is Nothing Then
			msgErro = msgErro & "UsrCad_cdp,"
		End If

		If msgErro <> "" Then
			Throw New ExceptionValoresInvalidos("", msgErro)
		End If


	Catch ex As Exception
		Throw
	End Try
  	End Sub


''' <summary>
''' Works like an in-memory upsert. If rows are loaded and FindByPrimaryKey lands on a match, the
''' info values overwrite that row. If there is no match, or no rows are loaded, a new row is added
''' first.
''' </summary>
Public Overloads Sub AddNew(ByVal objCampanhaDescontoParcelasInfo As CampanhaDescontoParcelasInfo)
	Try
		ValidaDados(objCampanhaDescontoParcelasInfo)
		If Me.RowCount <> 0 Then
			Me.FindByPrimaryKey(objCampanhaDescontoParcelasInfo)
			If Me.DefaultView.EOF Then
				MyBase.AddNew()
			End If
		Else
			MyBase.AddNew()
		End If
		' Num_cdp is not copied, because it is the identity column and its value comes from the
		' database on insert.
		Me.NumCd_cdp = objCampanhaDescontoParcelasInfo.NumCd_cdp
		Me.TipoPar_cdp = objCampanhaDescontoParcelasInfo.TipoPar_cdp
		Me.DataCad_cdp = objCampanhaDescontoParcelasInfo.DataCad_cdp
		Me.UsrCad_cdp = objCampanhaDescontoParcelasInfo.UsrCad_cdp

	Catch ex As Exception
		Throw
	End Try
  	End Sub

''' <summary>
''' Validates the info, lets the base Insert write it, and then returns Num_cdp read back from the
''' same info object. The caller receives whatever key value the base call left there.
''' </summary>
Public Function Insert(ByVal objCampanhaDescontoParcelasInfo As CampanhaDescontoParcelasInfo) As Integer
	Try
		ValidaDados(objCampanhaDescontoParcelasInfo)

		MyBase.Insert(objCampanhaDescontoParcelasInfo)
		Return objCampanhaDescontoParcelasInfo.Num_cdp

	Catch ex As Exception
		Throw
	End Try
  	End Function

Public Sub Alter(ByVal objCampanhaDescontoParcelasInfo As CampanhaDescontoParcelasInfo)
	Try
		ValidaDados(objCampanhaDescontoParcelasInfo)
		' The base Alter runs only after validation succeeds, so an invalid info never reaches the
		' database.
		MyBase.Alter(objCampanhaDescontoParcelasInfo)
	Catch ex As Exception
		Throw
	End Try

  	End Sub

''' <summary>
''' Builds an info object carrying only the key and forwards it to the info overload. The other
''' fields are never validated on this path.
''' </summary>
Public Sub [Delete](ByVal Num_cdp As Integer)
	Try
	  	ValidaDELETE(Num_cdp)
	Dim objCampanhaDescontoParcelasInfo As CampanhaDescontoParcelasInfo = New CampanhaDescontoParcelasInfo
		objCampanhaDescontoParcelasInfo.Num_cdp = Num_cdp
		Me.Delete(objCampanhaDescontoParcelasInfo)
	Catch ex As Exception
		Throw
	End Try
  	End Sub

Public Sub [Delete](ByVal objCampanhaDescontoParcelasInfo As CampanhaDescontoParcelasInfo)
	Dim objCampanhaDescontoParcelas As CampanhaDescontoParcelas = New CampanhaDescontoParcelas
	Try
	  	ValidaDELETE(objCampanhaDescontoParcelasInfo.Num_cdp)

		' The database delete happens first. The loaded recordset is then brought in line so that
		' it no longer shows the removed row.
		MyBase.Delete(objCampanhaDescontoParcelasInfo)

		If Me.RowCount <> 0 Then
				' The position and filter are saved before FindByPrimaryKey moves the cursor, and
				' restored afterwards, so the caller's current row and filter survive the local
				' removal.
				Me.ArmazenarPosicaoEFiltro()

				Dim objCampanhaDescontoParcelasInfo2 As CampanhaDescontoParcelasInfo = New CampanhaDescontoParcelasInfo

				objCampanhaDescontoParcelasInfo2.Num_cdp = objCampanhaDescontoParcelasInfo.Num_cdp

				' Searches with a fresh info that holds only the key, so values in the caller's
				' other fields cannot affect the match.
				Me.FindByPrimaryKey(objCampanhaDescontoParcelasInfo2)

				If Not Me.DefaultView.EOF Then
					' If the row is present locally, it is deleted from the view and AcceptChanges
					' is applied to the current row only, which commits the local removal of that
					' single row.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
			   End If

				Me.RestaurarPosicaoFiltro()

		End If

	Catch ex As Exception
		Throw
	End Try
  	End Sub

''' <summary>
''' Copies the current row into a new info object field by field, reading each value through the
''' typed properties.
''' </summary>
Public Function GetInfoData() As CampanhaDescontoParcelasInfo

	Dim objCampanhaDescontoParcelasInfo As CampanhaDescontoParcelasInfo = New CampanhaDescontoParcelasInfo

	' An empty info is returned when the view is at EOF or BOF, which is the case when it
	' has no current row.
	If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then
		objCampanhaDescontoParcelasInfo.Num_cdp = Me.Num_cdp

		objCampanhaDescontoParcelasInfo.NumCd_cdp = Me.NumCd_cdp

		objCampanhaDescontoParcelasInfo.TipoPar_cdp = Me.TipoPar_cdp

		objCampanhaDescontoParcelasInfo.DataCad_cdp = Me.DataCad_cdp

		objCampanhaDescontoParcelasInfo.UsrCad_cdp = Me.UsrCad_cdp

	End If

	Return objCampanhaDescontoParcelasInfo

End Function
End Class
