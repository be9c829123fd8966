' Maps one database table to an entity on top of SqlClientEntity. Typed and string-form properties
' read and write the columns of the recordset's current row. The nested Where, Aggregate and Joins
' helpers add filter, aggregate and join items to the shared Query object that the base class
' runs. The Info-based AddNew, Insert, Alter, Delete and GetInfoData methods move values between
' this entity and a CapRhEmpresaInfo object. Every statement this class builds takes its table
' name from QuerySource, which the constructor sets.
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB


''' <summary>
''' Represents the CapRhEmpresa table.
''' </summary>
Public MustInherit Class _CapRhEmpresa
	Inherits SqlClientEntity

	''' <summary>
	''' Sets the table name before anything else runs, because every SELECT, INSERT, DELETE and
	''' where or join registration below reads QuerySource.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "CapRhEmpresa"
	End Sub

	''' <summary>
	''' Forwards to the base class with no extra work; the Info overload further down validates and
	''' fills the new row.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row and column; unlike the other statements here, the table name is not wrapped
	''' in brackets.
	''' </summary>
	Public Function LoadAll() As Boolean
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	End Function


	''' <summary>
	''' Key parameters are added to the dictionary in the order DataFolha, Empresa, NumCapRh, the
	''' same order GetPrimaryKeyFields returns.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal DataFolha_CapEmp As DateTime, ByVal Empresa_CapEmp As Int16, ByVal NumCapRh_CapEmp As Int32) As Boolean

		Dim parametros As _
		 New System.Collections.Specialized.ListDictionary()

		' Still empty when it is concatenated two lines below, so the statement text ends in
		' "WHERE " until the key condition is appended in the final call.
		Dim clausulaWhere As String = ""

		parametros.Add(_CapRhEmpresa.Parameters.DataFolha_CapEmp, DataFolha_CapEmp)
		parametros.Add(_CapRhEmpresa.Parameters.Empresa_CapEmp, Empresa_CapEmp)
		parametros.Add(_CapRhEmpresa.Parameters.NumCapRh_CapEmp, NumCapRh_CapEmp)

		' The helper's output for these parameters goes in front of the SELECT text, so the
		' statement sent is that prefix followed by the query.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

		sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + clausulaWhere

		' The key condition is fetched only here, and it is joined onto the SQL text in the
		' LoadFromSql call rather than in the line above.
		clausulaWhere = Me.GetWherePrimaryKey()

		' Runs the query with the same dictionary that produced the prefix, so each declared
		' parameter gets its value.
		Return MyBase.LoadFromSql(sql + clausulaWhere, parametros)

	End Function

	''' <summary>
	''' Cached on the first call to ColumnNamesCOM; every later call returns the same instance.
	''' </summary>
	Dim fy As CapRhEmpresaColumnNames

	''' <summary>
	''' Exposes the column-name constants through an instance, which the ComClass attribute on
	''' CapRhEmpresaColumnNames makes available to COM clients.
	''' </summary>
	Public Function ColumnNamesCOM() As CapRhEmpresaColumnNames
		If fy Is Nothing Then
			fy = New CapRhEmpresaColumnNames()
		End If

		Return fy
	End Function

	''' <summary>
	''' Each typed accessor reads or writes the current row through MyBase.GetField, passing both
	''' its MyFields slot and its column-name constant; the string-form s_ properties below write
	''' through these setters.
	''' </summary>
	Public Overridable Property NumCapRh_CapEmp As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCapRh_CapEmp, ColumnNames.NumCapRh_CapEmp))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumCapRh_CapEmp, ColumnNames.NumCapRh_CapEmp), Value)
		End Set
	End Property


	Public Overridable Property Empresa_CapEmp As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_CapEmp, ColumnNames.Empresa_CapEmp))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_CapEmp, ColumnNames.Empresa_CapEmp), Value)
		End Set
	End Property


	Public Overridable Property DataFolha_CapEmp As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataFolha_CapEmp, ColumnNames.DataFolha_CapEmp))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataFolha_CapEmp, ColumnNames.DataFolha_CapEmp), Value)
		End Set
	End Property


	Public Overridable Property Obra_CapEmp As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_CapEmp, ColumnNames.Obra_CapEmp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Obra_CapEmp, ColumnNames.Obra_CapEmp), Value)
		End Set
	End Property


	Public Overridable Property ContabilizaPagadora_CapEmp As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.ContabilizaPagadora_CapEmp, ColumnNames.ContabilizaPagadora_CapEmp))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(Me.fields.ContabilizaPagadora_CapEmp, ColumnNames.ContabilizaPagadora_CapEmp), Value)
		End Set
	End Property


	Public Overridable Property IndicaCalculoIRRF_CapEmp As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.IndicaCalculoIRRF_CapEmp, ColumnNames.IndicaCalculoIRRF_CapEmp))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.IndicaCalculoIRRF_CapEmp, ColumnNames.IndicaCalculoIRRF_CapEmp), Value)
		End Set
	End Property


	''' <summary>
	''' The string form maps NULL to and from the empty string. For example, setting "" stores NULL,
	''' and a later read returns "" again instead of failing on a NULL conversion.
	''' </summary>
	Public Overridable Property s_NumCapRh_CapEmp As String
		Get
			If Me.IsColumnNull(ColumnNames.NumCapRh_CapEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCapRh_CapEmp, ColumnNames.NumCapRh_CapEmp))
			End If
		End Get
		Set(ByVal Value As String)
			' Any other text is parsed by the base SetIntegerAsString and stored through the typed
			' setter, so parsing rules and errors come from the base class.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumCapRh_CapEmp)
			Else
				Me.NumCapRh_CapEmp = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property


	Public Overridable Property s_Empresa_CapEmp As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_CapEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_CapEmp, ColumnNames.Empresa_CapEmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Empresa_CapEmp)
			Else
				Me.Empresa_CapEmp = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property


	Public Overridable Property s_DataFolha_CapEmp As String
		Get
			If Me.IsColumnNull(ColumnNames.DataFolha_CapEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataFolha_CapEmp, ColumnNames.DataFolha_CapEmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataFolha_CapEmp)
			Else
				Me.DataFolha_CapEmp = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property


	''' <summary>
	''' For this text column, an empty string cannot be stored as such through this property,
	''' because the setter turns it into NULL.
	''' </summary>
	Public Overridable Property s_Obra_CapEmp As String
		Get
			If Me.IsColumnNull(ColumnNames.Obra_CapEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_CapEmp, ColumnNames.Obra_CapEmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Obra_CapEmp)
			Else
				Me.Obra_CapEmp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property


	Public Overridable Property s_ContabilizaPagadora_CapEmp As String
		Get
			If Me.IsColumnNull(ColumnNames.ContabilizaPagadora_CapEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.ContabilizaPagadora_CapEmp, ColumnNames.ContabilizaPagadora_CapEmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ContabilizaPagadora_CapEmp)
			Else
				Me.ContabilizaPagadora_CapEmp = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property


	Public Overridable Property s_IndicaCalculoIRRF_CapEmp As String
		Get
			If Me.IsColumnNull(ColumnNames.IndicaCalculoIRRF_CapEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.IndicaCalculoIRRF_CapEmp, ColumnNames.IndicaCalculoIRRF_CapEmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.IndicaCalculoIRRF_CapEmp)
			Else
				Me.IndicaCalculoIRRF_CapEmp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Created on first access and reused afterwards, so where parameters cached on it persist
	''' between calls until WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If Me._whereClause Is Nothing Then
				Me._whereClause = New WhereClause(Me)
			End If

			Return Me._whereClause
		End Get
	End Property

	''' <summary>
	''' Lazily created like Where, and holds aggregate parameters until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If Me._aggregateClause Is Nothing Then
				Me._aggregateClause = New AggregateClause(Me)
			End If

			Return Me._aggregateClause
		End Get
	End Property

	''' <summary>
	''' The column list and the "?" placeholders are both built from the same parameter collection,
	''' so column N lines up with value N. With the six parameters from CreateParameters the text
	''' reads "INSERT INTO [CapRhEmpresa] ([NumCapRh_CapEmp],...,[IndicaCalculoIRRF_CapEmp]) VALUES
	''' (?,?,?,?,?,?)".
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()
		Dim sqlFields As New StringBuilder()
		Dim sqlValues As New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		For Each param As Parameter In cmd.Parameters
			sqlFields.Append("[")
			' Column names come from the parameter names with every "@" removed, for example
			' "@Obra_CapEmp" becomes "Obra_CapEmp".
			sqlFields.Append(param.Name.Replace("@", ""))
			sqlFields.Append("],")
			sqlValues.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each list; this relies on
		' CreateParameters always adding at least one parameter.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlFields.ToString(0, sqlFields.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' Uses the same six parameters as the insert; the SET and WHERE text is built by the base
	''' GetSQLUpdate from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Appends only the three key parameters, in the same order as LoadByPrimaryKey, then adds the
	''' DELETE text after the declaration prefix.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim sql As New System.Text.StringBuilder()

		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(_CapRhEmpresa.Parameters.DataFolha_CapEmp)
		cmd.Parameters.Append(_CapRhEmpresa.Parameters.Empresa_CapEmp)
		cmd.Parameters.Append(_CapRhEmpresa.Parameters.NumCapRh_CapEmp)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' Fixes the column order shared by the insert and update commands; change it and the value
	''' binding must change with it.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(_CapRhEmpresa.Parameters.NumCapRh_CapEmp)
		cmd.Parameters.Append(_CapRhEmpresa.Parameters.Empresa_CapEmp)
		cmd.Parameters.Append(_CapRhEmpresa.Parameters.DataFolha_CapEmp)
		cmd.Parameters.Append(_CapRhEmpresa.Parameters.Obra_CapEmp)
		cmd.Parameters.Append(_CapRhEmpresa.Parameters.ContabilizaPagadora_CapEmp)
		cmd.Parameters.Append(_CapRhEmpresa.Parameters.IndicaCalculoIRRF_CapEmp)
	End Sub

	''' <summary>
	''' Lists the composite key: payroll date, company and record number together identify one row.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New [String]() {"DataFolha_CapEmp", "Empresa_CapEmp", "NumCapRh_CapEmp"}
	End Function

	''' <summary>
	''' Repositions the cursor by walking from the first row. For example, with RowCount 3,
	''' Index 2 makes two MoveNext calls and lands on the third row. Index 0 or any negative
	''' value stays on the first row. Index 3 or more makes RowCount - 1 moves and leaves the
	''' cursor on the last row.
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

	''' <summary>
	''' Each property calls CriaADODBAParameter on every access rather than caching, with a name
	''' that carries "@" and a type that matches the column.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property NumCapRh_CapEmp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCapRh_CapEmp", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_CapEmp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_CapEmp", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataFolha_CapEmp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataFolha_CapEmp", SqlDbType.DateTime, 0)
			End Get
		End Property

		''' <summary>
		''' This is the only parameter with a nonzero size, 5, which matches the VarChar column it
		''' maps to.
		''' </summary>
		Public Shared ReadOnly Property Obra_CapEmp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_CapEmp", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property ContabilizaPagadora_CapEmp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ContabilizaPagadora_CapEmp", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property IndicaCalculoIRRF_CapEmp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IndicaCalculoIRRF_CapEmp", SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class

	''' <summary>
	''' Instance wrapper over the ColumnNames constants for callers that cannot reach the constants
	''' directly.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class CapRhEmpresaColumnNames

		Public ReadOnly Property NumCapRh_CapEmp() As String
			Get
				Return ColumnNames.NumCapRh_CapEmp
			End Get
		End Property

		Public ReadOnly Property Empresa_CapEmp() As String
			Get
				Return ColumnNames.Empresa_CapEmp
			End Get
		End Property

		Public ReadOnly Property DataFolha_CapEmp() As String
			Get
				Return ColumnNames.DataFolha_CapEmp
			End Get
		End Property

		Public ReadOnly Property Obra_CapEmp() As String
			Get
				Return ColumnNames.Obra_CapEmp
			End Get
		End Property

		Public ReadOnly Property ContabilizaPagadora_CapEmp() As String
			Get
				Return ColumnNames.ContabilizaPagadora_CapEmp
			End Get
		End Property

		Public ReadOnly Property IndicaCalculoIRRF_CapEmp() As String
			Get
				Return ColumnNames.IndicaCalculoIRRF_CapEmp
			End Get
		End Property

	End Class

	''' <summary>
	''' The constants match the database column names exactly and are used as keys in IsColumnNull,
	''' SetColumnNull, GetField and the join dictionaries.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const NumCapRh_CapEmp As String = "NumCapRh_CapEmp"
		Public Const Empresa_CapEmp As String = "Empresa_CapEmp"
		Public Const DataFolha_CapEmp As String = "DataFolha_CapEmp"
		Public Const Obra_CapEmp As String = "Obra_CapEmp"
		Public Const ContabilizaPagadora_CapEmp As String = "ContabilizaPagadora_CapEmp"
		Public Const IndicaCalculoIRRF_CapEmp As String = "IndicaCalculoIRRF_CapEmp"
	End Class


#Region "Where Clause"
	''' <summary>
	''' Offers two ways to filter: cached per-column properties and a TearOff that creates a new
	''' parameter on each access.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "TearOff's"
		''' <summary>
		''' Every property access builds a new WhereParameter and registers it on the entity's
		''' Query, so reading the same property twice adds two conditions on one column, for example
		''' a lower and an upper bound.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumCapRh_CapEmp() As WhereParameter
				Get
					' Registration happens inside the getter, so reading the property is enough to
					' add the condition to the next query.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRh_CapEmp, Parameters.NumCapRh_CapEmp)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_CapEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_CapEmp, Parameters.Empresa_CapEmp)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFolha_CapEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFolha_CapEmp, Parameters.DataFolha_CapEmp)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_CapEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_CapEmp, Parameters.Obra_CapEmp)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContabilizaPagadora_CapEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ContabilizaPagadora_CapEmp, Parameters.ContabilizaPagadora_CapEmp)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IndicaCalculoIRRF_CapEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IndicaCalculoIRRF_CapEmp, Parameters.IndicaCalculoIRRF_CapEmp)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause As WhereClause
		End Class
#End Region

		''' <summary>
		''' The first access creates and registers the parameter through TearOff; later accesses
		''' return the cached one without registering again.
		''' </summary>
		Public ReadOnly Property NumCapRh_CapEmp() As WhereParameter
			Get
				If _NumCapRh_CapEmp_W Is Nothing Then
					_NumCapRh_CapEmp_W = TearOff.NumCapRh_CapEmp
				End If
				Return _NumCapRh_CapEmp_W
			End Get
		End Property

		Public ReadOnly Property Empresa_CapEmp() As WhereParameter
			Get
				If _Empresa_CapEmp_W Is Nothing Then
					_Empresa_CapEmp_W = TearOff.Empresa_CapEmp
				End If
				Return _Empresa_CapEmp_W
			End Get
		End Property

		Public ReadOnly Property DataFolha_CapEmp() As WhereParameter
			Get
				If _DataFolha_CapEmp_W Is Nothing Then
					_DataFolha_CapEmp_W = TearOff.DataFolha_CapEmp
				End If
				Return _DataFolha_CapEmp_W
			End Get
		End Property

		Public ReadOnly Property Obra_CapEmp() As WhereParameter
			Get
				If _Obra_CapEmp_W Is Nothing Then
					_Obra_CapEmp_W = TearOff.Obra_CapEmp
				End If
				Return _Obra_CapEmp_W
			End Get
		End Property

		Public ReadOnly Property ContabilizaPagadora_CapEmp() As WhereParameter
			Get
				If _ContabilizaPagadora_CapEmp_W Is Nothing Then
					_ContabilizaPagadora_CapEmp_W = TearOff.ContabilizaPagadora_CapEmp
				End If
				Return _ContabilizaPagadora_CapEmp_W
			End Get
		End Property

		Public ReadOnly Property IndicaCalculoIRRF_CapEmp() As WhereParameter
			Get
				If _IndicaCalculoIRRF_CapEmp_W Is Nothing Then
					_IndicaCalculoIRRF_CapEmp_W = TearOff.IndicaCalculoIRRF_CapEmp
				End If
				Return _IndicaCalculoIRRF_CapEmp_W
			End Get
		End Property

		Private _NumCapRh_CapEmp_W As WhereParameter = Nothing
		Private _Empresa_CapEmp_W As WhereParameter = Nothing
		Private _DataFolha_CapEmp_W As WhereParameter = Nothing
		Private _Obra_CapEmp_W As WhereParameter = Nothing
		Private _ContabilizaPagadora_CapEmp_W As WhereParameter = Nothing
		Private _IndicaCalculoIRRF_CapEmp_W As WhereParameter = Nothing

		''' <summary>
		''' Both steps are needed. Clearing only the fields would leave the old conditions in Query,
		''' and flushing only Query would leave cached parameters that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumCapRh_CapEmp_W = Nothing
			_Empresa_CapEmp_W = Nothing
			_DataFolha_CapEmp_W = Nothing
			_Obra_CapEmp_W = Nothing
			_ContabilizaPagadora_CapEmp_W = Nothing
			_IndicaCalculoIRRF_CapEmp_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Same structure as WhereClause, but each parameter is registered with AddAggregateParameter
	''' and has no table name.
	''' </summary>
	<ComVisible(False)> _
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

		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumCapRh_CapEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRh_CapEmp, Parameters.NumCapRh_CapEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_CapEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_CapEmp, Parameters.Empresa_CapEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFolha_CapEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFolha_CapEmp, Parameters.DataFolha_CapEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_CapEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_CapEmp, Parameters.Obra_CapEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContabilizaPagadora_CapEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContabilizaPagadora_CapEmp, Parameters.ContabilizaPagadora_CapEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IndicaCalculoIRRF_CapEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndicaCalculoIRRF_CapEmp, Parameters.IndicaCalculoIRRF_CapEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class

		''' <summary>
		''' Cached after the first access, as in WhereClause; use TearOff to register a second
		''' aggregate on the same column.
		''' </summary>
		Public ReadOnly Property NumCapRh_CapEmp() As AggregateParameter
			Get
				If _NumCapRh_CapEmp_W Is Nothing Then
					_NumCapRh_CapEmp_W = TearOff.NumCapRh_CapEmp
				End If
				Return _NumCapRh_CapEmp_W
			End Get
		End Property

		Public ReadOnly Property Empresa_CapEmp() As AggregateParameter
			Get
				If _Empresa_CapEmp_W Is Nothing Then
					_Empresa_CapEmp_W = TearOff.Empresa_CapEmp
				End If
				Return _Empresa_CapEmp_W
			End Get
		End Property

		Public ReadOnly Property DataFolha_CapEmp() As AggregateParameter
			Get
				If _DataFolha_CapEmp_W Is Nothing Then
					_DataFolha_CapEmp_W = TearOff.DataFolha_CapEmp
				End If
				Return _DataFolha_CapEmp_W
			End Get
		End Property

		Public ReadOnly Property Obra_CapEmp() As AggregateParameter
			Get
				If _Obra_CapEmp_W Is Nothing Then
					_Obra_CapEmp_W = TearOff.Obra_CapEmp
				End If
				Return _Obra_CapEmp_W
			End Get
		End Property

		Public ReadOnly Property ContabilizaPagadora_CapEmp() As AggregateParameter
			Get
				If _ContabilizaPagadora_CapEmp_W Is Nothing Then
					_ContabilizaPagadora_CapEmp_W = TearOff.ContabilizaPagadora_CapEmp
				End If
				Return _ContabilizaPagadora_CapEmp_W
			End Get
		End Property

		Public ReadOnly Property IndicaCalculoIRRF_CapEmp() As AggregateParameter
			Get
				If _IndicaCalculoIRRF_CapEmp_W Is Nothing Then
					_IndicaCalculoIRRF_CapEmp_W = TearOff.IndicaCalculoIRRF_CapEmp
				End If
				Return _IndicaCalculoIRRF_CapEmp_W
			End Get
		End Property

		Private _NumCapRh_CapEmp_W As AggregateParameter = Nothing
		Private _Empresa_CapEmp_W As AggregateParameter = Nothing
		Private _DataFolha_CapEmp_W As AggregateParameter = Nothing
		Private _Obra_CapEmp_W As AggregateParameter = Nothing
		Private _ContabilizaPagadora_CapEmp_W As AggregateParameter = Nothing
		Private _IndicaCalculoIRRF_CapEmp_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes them from Query together, for the same reason
		''' as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_NumCapRh_CapEmp_W = Nothing
			_Empresa_CapEmp_W = Nothing
			_DataFolha_CapEmp_W = Nothing
			_Obra_CapEmp_W = Nothing
			_ContabilizaPagadora_CapEmp_W = Nothing
			_IndicaCalculoIRRF_CapEmp_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

#End Region

	''' <summary>
	''' Holds the Field slots passed to GetField by the typed accessors; the clause and join fields
	''' are null until their properties are first read.
	''' </summary>
	Private fields As New MyFields()
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

	Private Class MyFields
		Public Property NumCapRh_CapEmp As Field
		Public Property Empresa_CapEmp As Field
		Public Property DataFolha_CapEmp As Field
		Public Property Obra_CapEmp As Field
		Public Property ContabilizaPagadora_CapEmp As Field
		Public Property IndicaCalculoIRRF_CapEmp As Field
	End Class

#Region "JoinClause"
	''' <summary>
	''' Wraps one JoinParameter taken from the Joins list and adds join conditions to it, either
	''' through the cached column properties or through AddJoinCondition.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Resets the cached conditions along with the dictionary, so the column properties do not
		''' return conditions that were removed.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._NumCapRh_CapEmp_J = Nothing
			Me._Empresa_CapEmp_J = Nothing
			Me._DataFolha_CapEmp_J = Nothing
			Me._Obra_CapEmp_J = Nothing
			Me._ContabilizaPagadora_CapEmp_J = Nothing
			Me._IndicaCalculoIRRF_CapEmp_J = Nothing
		End Sub

		''' <summary>
		''' Returns the existing condition when the key is already present. In that case the Operand
		''' argument is ignored, so a second call cannot change an existing operator.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim FromColumn As String
			' Without a source clause the key is the bare column name, the same key the TearOff
			' properties use, so both paths can return the same condition. With a source clause
			' whose alias is "E", "@Empresa_CapEmp" becomes "[E].[Empresa_CapEmp]".
			If FromJoinClause Is Nothing Then
				FromColumn = ColumnParameter.Name.Replace("@", "")
			Else
				FromColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(FromColumn) Then
				Return Me._joinparameter.JoinConditions(FromColumn)
			Else
				Dim jc As JoinCondition = New JoinCondition(FromColumn, ColumnParameter, Nothing, Operand)
				Me._joinparameter.AddJoinCondition(jc)
				Return jc
			End If
		End Function

		''' <summary>
		''' Goes through TearOff on first use and caches the result on this JoinClause instance
		''' only.
		''' </summary>
		Public ReadOnly Property NumCapRh_CapEmp() As JoinCondition
			Get
				If _NumCapRh_CapEmp_J Is Nothing Then
					_NumCapRh_CapEmp_J = TearOff.NumCapRh_CapEmp
				End If
				Return _NumCapRh_CapEmp_J
			End Get
		End Property

		Public ReadOnly Property Empresa_CapEmp() As JoinCondition
			Get
				If _Empresa_CapEmp_J Is Nothing Then
					_Empresa_CapEmp_J = TearOff.Empresa_CapEmp
				End If
				Return _Empresa_CapEmp_J
			End Get
		End Property

		Public ReadOnly Property DataFolha_CapEmp() As JoinCondition
			Get
				If _DataFolha_CapEmp_J Is Nothing Then
					_DataFolha_CapEmp_J = TearOff.DataFolha_CapEmp
				End If
				Return _DataFolha_CapEmp_J
			End Get
		End Property

		Public ReadOnly Property Obra_CapEmp() As JoinCondition
			Get
				If _Obra_CapEmp_J Is Nothing Then
					_Obra_CapEmp_J = TearOff.Obra_CapEmp
				End If
				Return _Obra_CapEmp_J
			End Get
		End Property

		Public ReadOnly Property ContabilizaPagadora_CapEmp() As JoinCondition
			Get
				If _ContabilizaPagadora_CapEmp_J Is Nothing Then
					_ContabilizaPagadora_CapEmp_J = TearOff.ContabilizaPagadora_CapEmp
				End If
				Return _ContabilizaPagadora_CapEmp_J
			End Get
		End Property

		Public ReadOnly Property IndicaCalculoIRRF_CapEmp() As JoinCondition
			Get
				If _IndicaCalculoIRRF_CapEmp_J Is Nothing Then
					_IndicaCalculoIRRF_CapEmp_J = TearOff.IndicaCalculoIRRF_CapEmp
				End If
				Return _IndicaCalculoIRRF_CapEmp_J
			End Get
		End Property

		Private _NumCapRh_CapEmp_J As JoinCondition = Nothing
		Private _Empresa_CapEmp_J As JoinCondition = Nothing
		Private _DataFolha_CapEmp_J As JoinCondition = Nothing
		Private _Obra_CapEmp_J As JoinCondition = Nothing
		Private _ContabilizaPagadora_CapEmp_J As JoinCondition = Nothing
		Private _IndicaCalculoIRRF_CapEmp_J As JoinCondition = Nothing


		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

#Region "TearOff's"
		''' <summary>
		''' Looks up or creates conditions in the shared JoinParameter dictionary by column name, so
		''' repeated access and separate JoinClause wrappers all see one condition for each column.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumCapRh_CapEmp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCapRh_CapEmp) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.NumCapRh_CapEmp)
					Else
						' New conditions use Equal, an empty string and False, and carry
						' "CapRhEmpresa" as the table name.
						Dim jc As JoinCondition = New JoinCondition(ColumnNames.NumCapRh_CapEmp, Parameters.NumCapRh_CapEmp, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhEmpresa")
						Me._clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			Public ReadOnly Property Empresa_CapEmp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_CapEmp) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.Empresa_CapEmp)
					Else
						Dim jc As JoinCondition = New JoinCondition(ColumnNames.Empresa_CapEmp, Parameters.Empresa_CapEmp, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhEmpresa")
						Me._clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			Public ReadOnly Property DataFolha_CapEmp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataFolha_CapEmp) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.DataFolha_CapEmp)
					Else
						Dim jc As JoinCondition = New JoinCondition(ColumnNames.DataFolha_CapEmp, Parameters.DataFolha_CapEmp, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhEmpresa")
						Me._clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			Public ReadOnly Property Obra_CapEmp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_CapEmp) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.Obra_CapEmp)
					Else
						Dim jc As JoinCondition = New JoinCondition(ColumnNames.Obra_CapEmp, Parameters.Obra_CapEmp, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhEmpresa")
						Me._clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			Public ReadOnly Property ContabilizaPagadora_CapEmp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ContabilizaPagadora_CapEmp) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.ContabilizaPagadora_CapEmp)
					Else
						Dim jc As JoinCondition = New JoinCondition(ColumnNames.ContabilizaPagadora_CapEmp, Parameters.ContabilizaPagadora_CapEmp, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhEmpresa")
						Me._clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			Public ReadOnly Property IndicaCalculoIRRF_CapEmp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.IndicaCalculoIRRF_CapEmp) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.IndicaCalculoIRRF_CapEmp)
					Else
						Dim jc As JoinCondition = New JoinCondition(ColumnNames.IndicaCalculoIRRF_CapEmp, Parameters.IndicaCalculoIRRF_CapEmp, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhEmpresa")
						Me._clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property


			Private _clause As JoinParameter
		End Class
#End Region
	End Class

	''' <summary>
	''' Keyed by join alias; the indexer wraps the stored JoinParameter for that alias.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		'''   Retorna uma nova instacia do objeto JoinClause.
		''' </summary>
		''' <value>
		'''   Me[JoinAlias] retorna uma nova instacia do JoinClause.
		''' </value>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Returns a new JoinClause on every call, so its cached column fields start empty
				' each time, but the conditions themselves live in the shared JoinParameter. An
				' unknown alias returns Nothing.
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If

				Return Nothing
			End Get
		End Property

	End Class
#End Region

	''' <summary>
	''' Created once and handed to Query.SetJoins on creation, so joins added through this proxy are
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


	''' <summary>
	''' Every Info-based write path (AddNew, Insert, Alter) calls this first. An exception here
	''' stops the write before any field is touched.
	''' </summary>
	Private Sub ValidaDados(objCapRhEmpresaInfo As CapRhEmpresaInfo)

		Try
			ValidaDadosNotNull(objCapRhEmpresaInfo)

		Catch ex As Exception

			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal DataFolha_CapEmp As DateTime, ByVal Empresa_CapEmp As Int16, ByVal NumCapRh_CapEmp As Int32)


	End Sub

	''' <summary>
	''' Collects failing field names into a comma-terminated list such as "DataFolha_CapEmp," and
	''' raises one ExceptionValoresInvalidos listing them.
	''' </summary>
	Private Sub ValidaDadosNotNull(objCapRhEmpresaInfo As CapRhEmpresaInfo)

		Dim NomeCampos As String = ""

		Try

			If objCapRhEmpresaInfo.DataFolha_CapEmp = "#12:00:00 AM#" Then
				NomeCampos = NomeCampos & "DataFolha_CapEmp,"
			End If

			If NomeCampos <> "" Then
				Throw New ExceptionValoresInvalidos("", NomeCampos)
			End If


		Catch ex As Exception

			Throw
		End Try

	End Sub

	''' <summary>
	''' Works on the in-memory recordset. If a row with the same key is already loaded, that row is
	''' overwritten; otherwise a new row is added.
	''' </summary>
	Public Overloads Sub AddNew(objCapRhEmpresaInfo As CapRhEmpresaInfo)


		Try

			Me.ValidaDados(objCapRhEmpresaInfo)

			' FindByPrimaryKey runs only when rows are loaded; with zero rows a new row is added
			' directly.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objCapRhEmpresaInfo)

				' EOF after the search means no loaded row has this key, so a new row is appended.
				' Otherwise the cursor stays on the match and the assignments below update it.
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			Me.NumCapRh_CapEmp = objCapRhEmpresaInfo.NumCapRh_CapEmp
			Me.Empresa_CapEmp = objCapRhEmpresaInfo.Empresa_CapEmp
			Me.DataFolha_CapEmp = objCapRhEmpresaInfo.DataFolha_CapEmp
			' Only the column checked for NULL here keeps a NULL on copy; the other five are
			' always assigned from the Info object.
			If objCapRhEmpresaInfo.IsColumnNull(objCapRhEmpresaInfo.ColumnNames().Obra_CapEmp) Then
				Me.SetColumnNull(objCapRhEmpresaInfo.ColumnNames().Obra_CapEmp)
			Else
				Me.Obra_CapEmp = objCapRhEmpresaInfo.Obra_CapEmp
			End If
			Me.ContabilizaPagadora_CapEmp = objCapRhEmpresaInfo.ContabilizaPagadora_CapEmp
			Me.IndicaCalculoIRRF_CapEmp = objCapRhEmpresaInfo.IndicaCalculoIRRF_CapEmp
		Catch ex As Exception

			Throw
		End Try

	End Sub


	''' <summary>
	''' Validates and then lets the base class perform the insert from the Info object.
	''' </summary>
	Public Overloads Sub Insert(objCapRhEmpresaInfo As CapRhEmpresaInfo)


		Try

			Me.ValidaDados(objCapRhEmpresaInfo)

			MyBase.Insert(objCapRhEmpresaInfo)

		Catch ex As Exception

			Throw
		End Try


	End Sub


	''' <summary>
	''' Same pattern as Insert, delegating the update to the base Alter.
	''' </summary>
	Public Overloads Sub Alter(objCapRhEmpresaInfo As CapRhEmpresaInfo)


		Try

			Me.ValidaDados(objCapRhEmpresaInfo)

			MyBase.Alter(objCapRhEmpresaInfo)

		Catch ex As Exception

			Throw
		End Try

	End Sub

	''' <summary>
	''' Builds an Info object holding only the three key values and passes it to the Info overload,
	''' which does the actual delete.
	''' </summary>
	Public Overloads Sub Delete(ByVal DataFolha_CapEmp As DateTime, ByVal Empresa_CapEmp As Int16, ByVal NumCapRh_CapEmp As Int32)


		Try

			Me.ValidaDELETE(DataFolha_CapEmp, Empresa_CapEmp, NumCapRh_CapEmp)

			Dim objCapRhEmpresaInfo As CapRhEmpresaInfo = New CapRhEmpresaInfo()
			objCapRhEmpresaInfo.DataFolha_CapEmp = DataFolha_CapEmp
			objCapRhEmpresaInfo.Empresa_CapEmp = Empresa_CapEmp
			objCapRhEmpresaInfo.NumCapRh_CapEmp = NumCapRh_CapEmp

			Delete(objCapRhEmpresaInfo)

		Catch ex As Exception

			Throw
		End Try

	End Sub

	''' <summary>
	''' Deletes through the base class first. It then removes the same row from the loaded
	''' recordset, if present, so the in-memory data stays in step with the database.
	''' </summary>
	Public Overloads Sub Delete(objCapRhEmpresaInfo As CapRhEmpresaInfo)

		Dim objCapRhEmpresa As CapRhEmpresa = New CapRhEmpresa()

		Try

			Me.ValidaDELETE(objCapRhEmpresaInfo.DataFolha_CapEmp, objCapRhEmpresaInfo.Empresa_CapEmp, objCapRhEmpresaInfo.NumCapRh_CapEmp)

			MyBase.Delete(objCapRhEmpresaInfo)

			If Me.RowCount <> 0 Then
				'Armazena posição e filtro atual
				Me.ArmazenarPosicaoEFiltro()

				' A separate key-only search object keeps the search independent of the other
				' fields in the caller's Info object.
				Dim objCapRhEmpresaInfoSearch As CapRhEmpresaInfo = New CapRhEmpresaInfo()
				objCapRhEmpresaInfoSearch.DataFolha_CapEmp = objCapRhEmpresaInfo.DataFolha_CapEmp
				objCapRhEmpresaInfoSearch.Empresa_CapEmp = objCapRhEmpresaInfo.Empresa_CapEmp
				objCapRhEmpresaInfoSearch.NumCapRh_CapEmp = objCapRhEmpresaInfo.NumCapRh_CapEmp

				Me.FindByPrimaryKey(objCapRhEmpresaInfoSearch)

				If CType(Me.DefaultView, RecordsetClass).EOF = False Then
					' Deletes only the current matched row and accepts that single change.
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				'Restaurar posição e filtro ativos
				Me.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception

			Throw
		End Try

	End Sub

	''' <summary>
	''' Copies the current row into a new Info object, so callers get a detached snapshot of the
	''' values.
	''' </summary>
	Public Function GetInfoData() As CapRhEmpresaInfo


		Dim objCapRhEmpresa As CapRhEmpresaInfo = New CapRhEmpresaInfo()

		' Fields are copied unless the recordset is at BOF or EOF, which ADO reports when
		' there is no current row. In that case the returned object keeps its defaults.
		If CType(Me.DefaultView, RecordsetClass).EOF = False AndAlso CType(Me.DefaultView, RecordsetClass).BOF = False Then
			objCapRhEmpresa.NumCapRh_CapEmp = Me.NumCapRh_CapEmp
			objCapRhEmpresa.Empresa_CapEmp = Me.Empresa_CapEmp
			objCapRhEmpresa.DataFolha_CapEmp = Me.DataFolha_CapEmp
			' A NULL in this column is skipped, leaving the Info object's own default for that
			' field.
			If Not Me.IsColumnNull(ColumnNames.Obra_CapEmp) Then
				objCapRhEmpresa.Obra_CapEmp = Me.Obra_CapEmp
			End If
			objCapRhEmpresa.ContabilizaPagadora_CapEmp = Me.ContabilizaPagadora_CapEmp
			objCapRhEmpresa.IndicaCalculoIRRF_CapEmp = Me.IndicaCalculoIRRF_CapEmp
		End If

		Return objCapRhEmpresa
	End Function

End Class
