' Maps the MensBoletoDetalhe table onto an entity built on SqlClientEntity. Typed and string
' properties read and write the current row. Load methods build SELECT text, and overridden
' command builders produce INSERT, UPDATE and DELETE commands, all from one Parameters factory
' whose names match the ColumnNames constants. Nested WhereClause, AggregateClause and
' JoinClause/JoinsProxy classes add filters, aggregates and join conditions to the entity's Query
' object; the reset methods flush them. Info-based AddNew, Insert, Alter and Delete first validate
' a MensBoletoDetalheInfo, and GetInfoData copies the current row back into a new info object.
Imports System
Imports System.Collections.Specialized
Imports System.Data
Imports System.Linq
Imports System.Text
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


''' <summary>
''' Declared MustInherit, so callers work through the concrete MensBoletoDetalhe subclass, which the
''' info-based Delete also constructs.
''' </summary>
Public MustInherit Class _MensBoletoDetalhe
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one field slot per column. Every slot starts as Nothing and is handed to GetField
	''' together with the column name on each property access.
	''' </summary>
	Private fields As New MyFields
	''' <summary>
	''' These three are created on first use by the Where, Aggregate and Joins properties, and then
	''' reused for the lifetime of the entity.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Initializes a new instance of the <see cref="_MensBoletoDetalhe"/> class.
	''' </summary>
	Public Sub New()
		' QuerySource is the table name used by every SQL string built below. WhereParameter
		' registration and the insert and delete commands also read it.
		Me.QuerySource = "MensBoletoDetalhe"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub

	''' <summary>
	''' Loads all of the records in the database, and sets the currentRow to the first row.
	''' </summary>
	''' <returns>Returns <b>true</b> if success; <b>false</b> otherwise.</returns>
	Public Function LoadAll() As Boolean
		Dim listParameters As ListDictionary = Nothing

		' Passes a Nothing parameter list and leaves the table name unbracketed, unlike
		' LoadByPrimaryKey and the command builders, which wrap QuerySource in square brackets.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listParameters, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads a single record based on the primary key(s).
	''' </summary>
	''' <returns>Returns <b>true</b> if success; <b>false</b> otherwise.</returns>
	Public Overridable Function LoadByPrimaryKey(Banco_mbd As Short, Empresa_mbd As Short, NumMensMbl_mbd As Byte, Num_mbd As Byte, TipoMbl_mbd As Byte) As Boolean

		Dim listParameters As ListDictionary = New ListDictionary()
		Dim w As String = ""
		' The parameters are added in the order Empresa, Banco, TipoMbl, NumMensMbl, Num. This is
		' the same order GetDeleteCommand uses, but it differs from both the argument order of
		' this method and the alphabetical list in GetPrimaryKeyFields.
		listParameters.Add(Parameters.Empresa_mbd, Empresa_mbd)
		listParameters.Add(Parameters.Banco_mbd, Banco_mbd)
		listParameters.Add(Parameters.TipoMbl_mbd, TipoMbl_mbd)
		listParameters.Add(Parameters.NumMensMbl_mbd, NumMensMbl_mbd)
		listParameters.Add(Parameters.Num_mbd, Num_mbd)
		' The string returned for the filled parameter list goes in front of the SELECT, so the
		' finished text is that prefix followed by the keyed SELECT. The same dictionary is then
		' passed to LoadFromSql.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)

		' The variable w is always an empty string here, so the WHERE text comes entirely from
		' GetWherePrimaryKey.
		sql = sql + "SELECT * FROM [" + QuerySource + "] WHERE " + w + Me.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql, listParameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Cache for ColumnNamesCOM. The first call creates the instance, and every later call returns
	''' that same object.
	''' </summary>
	Private adb As MensBoletoDetalheColumnNames

	Public Function ColumnNamesCOM() As MensBoletoDetalheColumnNames
		If adb Is Nothing Then
			adb = New MensBoletoDetalheColumnNames()
		End If
		Return adb
	End Function


	''' <summary>
	''' Maps to dbo.MensBoletoDetalhe.Empresa_mbd
	''' </summary>
	Public Overridable Property Empresa_mbd As Short
		Get
			' Each typed getter passes the fields slot and the column name to GetField, then
			' converts through the base GetShort, GetByte or GetString helper that matches the
			' column's SQL type.
			Return MyBase.GetShort(Me.GetField(fields.Empresa_mbd, "Empresa_mbd"))
		End Get
		Set
			MyBase.SetShort(Me.GetField(fields.Empresa_mbd, "Empresa_mbd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to dbo.MensBoletoDetalhe.Banco_mbd
	''' </summary>
	Public Overridable Property Banco_mbd As Short
		Get
			Return MyBase.GetShort(Me.GetField(fields.Banco_mbd, "Banco_mbd"))
		End Get
		Set
			MyBase.SetShort(Me.GetField(fields.Banco_mbd, "Banco_mbd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to dbo.MensBoletoDetalhe.TipoMbl_mbd
	''' </summary>
	Public Overridable Property TipoMbl_mbd As Byte
		Get
			Return MyBase.GetByte(Me.GetField(fields.TipoMbl_mbd, "TipoMbl_mbd"))
		End Get
		Set
			MyBase.SetByte(Me.GetField(fields.TipoMbl_mbd, "TipoMbl_mbd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to dbo.MensBoletoDetalhe.NumMensMbl_mbd
	''' </summary>
	Public Overridable Property NumMensMbl_mbd As Byte
		Get
			Return MyBase.GetByte(Me.GetField(fields.NumMensMbl_mbd, "NumMensMbl_mbd"))
		End Get
		Set
			MyBase.SetByte(Me.GetField(fields.NumMensMbl_mbd, "NumMensMbl_mbd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to dbo.MensBoletoDetalhe.Num_mbd
	''' </summary>
	Public Overridable Property Num_mbd As Byte
		Get
			Return MyBase.GetByte(Me.GetField(fields.Num_mbd, "Num_mbd"))
		End Get
		Set
			MyBase.SetByte(Me.GetField(fields.Num_mbd, "Num_mbd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to dbo.MensBoletoDetalhe.Mensagem_mbd
	''' </summary>
	Public Overridable Property Mensagem_mbd As System.String
		Get
			Return MyBase.GetString(Me.GetField(fields.Mensagem_mbd, "Mensagem_mbd"))
		End Get
		Set
			MyBase.SetString(Me.GetField(fields.Mensagem_mbd, "Mensagem_mbd"), value)
		End Set
	End Property

	''' <summary>
	''' Maps to dbo.MensBoletoDetalhe.CampoValor_mbd
	''' </summary>
	Public Overridable Property CampoValor_mbd As System.String
		Get
			Return MyBase.GetString(Me.GetField(fields.CampoValor_mbd, "CampoValor_mbd"))
		End Get
		Set
			MyBase.SetString(Me.GetField(fields.CampoValor_mbd, "CampoValor_mbd"), value)
		End Set
	End Property



	'''<summary>
	''' Provides direct access to the value of the dbo.MensBoletoDetalhe.Empresa_mbd column.
	'''</summary>
	Public Overridable Property s_Empresa_mbd As System.String
		Get
			' A null column reads as an empty string. Because of this, the s_ getters cannot tell
			' a database null apart from a stored empty string.
			If Me.IsColumnNull("Empresa_mbd") Then
				Return String.Empty
			End If

			Return MyBase.GetShortAsString(Me.GetField(fields.Empresa_mbd, "Empresa_mbd"))

		End Get
		Set

			' In Visual Basic, the = operator treats a Nothing string as equal to String.Empty.
			' Assigning either "" or Nothing therefore sets the column to null rather than storing
			' a value.
			If String.Empty = value Then
				MyBase.SetColumnNull("Empresa_mbd")
			Else
				' Any non-empty text is converted by SetShortAsString and then stored through the
				' typed Empresa_mbd property. Text the conversion cannot handle fails here, before
				' anything is written.
				Me.Empresa_mbd = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	'''<summary>
	''' Provides direct access to the value of the dbo.MensBoletoDetalhe.Banco_mbd column.
	'''</summary>
	Public Overridable Property s_Banco_mbd As System.String
		Get
			If Me.IsColumnNull("Banco_mbd") Then
				Return String.Empty
			End If

			Return MyBase.GetShortAsString(Me.GetField(fields.Banco_mbd, "Banco_mbd"))

		End Get
		Set

			If String.Empty = value Then
				MyBase.SetColumnNull("Banco_mbd")
			Else
				Me.Banco_mbd = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	'''<summary>
	''' Provides direct access to the value of the dbo.MensBoletoDetalhe.TipoMbl_mbd column.
	'''</summary>
	Public Overridable Property s_TipoMbl_mbd As System.String
		Get
			If Me.IsColumnNull("TipoMbl_mbd") Then
				Return String.Empty
			End If

			Return MyBase.GetByteAsString(Me.GetField(fields.TipoMbl_mbd, "TipoMbl_mbd"))

		End Get
		Set

			If String.Empty = value Then
				MyBase.SetColumnNull("TipoMbl_mbd")
			Else
				Me.TipoMbl_mbd = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	'''<summary>
	''' Provides direct access to the value of the dbo.MensBoletoDetalhe.NumMensMbl_mbd column.
	'''</summary>
	Public Overridable Property s_NumMensMbl_mbd As System.String
		Get
			If Me.IsColumnNull("NumMensMbl_mbd") Then
				Return String.Empty
			End If

			Return MyBase.GetByteAsString(Me.GetField(fields.NumMensMbl_mbd, "NumMensMbl_mbd"))

		End Get
		Set

			If String.Empty = value Then
				MyBase.SetColumnNull("NumMensMbl_mbd")
			Else
				Me.NumMensMbl_mbd = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	'''<summary>
	''' Provides direct access to the value of the dbo.MensBoletoDetalhe.Num_mbd column.
	'''</summary>
	Public Overridable Property s_Num_mbd As System.String
		Get
			If Me.IsColumnNull("Num_mbd") Then
				Return String.Empty
			End If

			Return MyBase.GetByteAsString(Me.GetField(fields.Num_mbd, "Num_mbd"))

		End Get
		Set

			If String.Empty = value Then
				MyBase.SetColumnNull("Num_mbd")
			Else
				Me.Num_mbd = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	'''<summary>
	''' Provides direct access to the value of the dbo.MensBoletoDetalhe.Mensagem_mbd column.
	'''</summary>
	Public Overridable Property s_Mensagem_mbd As System.String
		Get
			If Me.IsColumnNull("Mensagem_mbd") Then
				Return String.Empty
			End If

			Return MyBase.GetStringAsString(Me.GetField(fields.Mensagem_mbd, "Mensagem_mbd"))

		End Get
		Set

			If String.Empty = value Then
				MyBase.SetColumnNull("Mensagem_mbd")
			Else
				' Because of the empty check above, s_Mensagem_mbd can never store an empty
				' string. Assigning "" makes the column null instead.
				Me.Mensagem_mbd = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	'''<summary>
	''' Provides direct access to the value of the dbo.MensBoletoDetalhe.CampoValor_mbd column.
	'''</summary>
	Public Overridable Property s_CampoValor_mbd As System.String
		Get
			If Me.IsColumnNull("CampoValor_mbd") Then
				Return String.Empty
			End If

			Return MyBase.GetStringAsString(Me.GetField(fields.CampoValor_mbd, "CampoValor_mbd"))

		End Get
		Set

			If String.Empty = value Then
				MyBase.SetColumnNull("CampoValor_mbd")
			Else
				Me.CampoValor_mbd = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Access the where clause class which contains the Where parameters.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			' The clause is bound to this entity once. Every condition it creates is added to this
			' entity's Query under QuerySource.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property


	''' <summary>
	''' Access the aggregate clause class which contains the Aggregate parameters.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			' Works like Where, but the AggregateClause adds AggregateParameter entries to the
			' Query instead of where conditions.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property



	#Region "IUpdateable Members"

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		' Each command builder starts from a new CommandClass in text mode, so commands never
		' share parameter collections.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim sqlFields As New StringBuilder()
		Dim sqlParams As New StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' CreateParameters always appends all seven columns, so the loop below runs seven times
		' and the trailing-comma trims never operate on an empty builder.
		CreateParameters(cmd)

		For Each p As UAUADODB.Parameter In cmd.Parameters
			sqlFields.Append("[")
			' The column name is taken from the parameter name with "@" removed. This works
			' because every name in Parameters is "@" followed by the ColumnNames constant. For
			' example, "@Banco_mbd" becomes "[Banco_mbd],".
			sqlFields.Append(p.Name.Replace("@", ""))
			sqlFields.Append("],")
			sqlParams.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma. The result is INSERT INTO
		' [MensBoletoDetalhe] ([Empresa_mbd],...,[CampoValor_mbd]) VALUES (?,?,?,?,?,?,?). Each ?
		' is paired with the parameter at the same position, which is why both lists are built in
		' the same loop.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlFields.ToString(0, sqlFields.Length - 1), sqlParams.ToString(0, sqlParams.Length - 1))


		Return cmd
	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' The update text comes from the base GetSQLUpdate, built from the full seven-parameter
		' collection in CreateParameters order.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sqlWhere As New StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' Only the five key parameters are appended, in the same order LoadByPrimaryKey uses. The
		' non-key columns play no part in deleting a row.
		cmd.Parameters.Append(Parameters.Empresa_mbd)
		cmd.Parameters.Append(Parameters.Banco_mbd)
		cmd.Parameters.Append(Parameters.TipoMbl_mbd)
		cmd.Parameters.Append(Parameters.NumMensMbl_mbd)
		cmd.Parameters.Append(Parameters.Num_mbd)
		' The prefix built from the command's parameters is assigned first, and the DELETE
		' statement is appended after it with +=. Reversing these two steps would overwrite the
		' DELETE text.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + QuerySource + "] WHERE " + GetWherePrimaryKey()

		Return cmd
	End Function

	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		' The key columns come first and the two text columns last. This order is the positional
		' binding order for the INSERT placeholders.
		cmd.Parameters.Append(Parameters.Empresa_mbd)
		cmd.Parameters.Append(Parameters.Banco_mbd)
		cmd.Parameters.Append(Parameters.TipoMbl_mbd)
		cmd.Parameters.Append(Parameters.NumMensMbl_mbd)
		cmd.Parameters.Append(Parameters.Num_mbd)
		cmd.Parameters.Append(Parameters.Mensagem_mbd)
		cmd.Parameters.Append(Parameters.CampoValor_mbd)
	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' The key names are returned alphabetically, which is the same order as the arguments of
		' LoadByPrimaryKey and Delete.
		Return New System.String() {
			 "Banco_mbd",
			 "Empresa_mbd",
			 "NumMensMbl_mbd",
			 "Num_mbd",
			 "TipoMbl_mbd"
		}
	End Function

	#End Region

	#Region "Where Clause"
	''' <summary>
	''' Positions the cursor by stepping from the first row. An Index of zero or less stays on
	''' the first row. An Index at or past RowCount makes RowCount - 1 moves and ends on the
	''' last row. Example: with 3 rows, Index 1 makes one move, and Index 5 makes two moves.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		' With an empty result, RowCount is 0, so any Index of 0 or more takes this branch. The
		' loop runs from 0 to -2, so it makes no moves and the cursor is left rewound.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' The loop bound is RowCount - 2, so it makes RowCount - 1 moves. With 4 rows, for
			' example, it moves three times and ends on the fourth row.
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			' Here Index is between 1 and RowCount - 1, so the loop makes exactly Index moves.
			' Index 2, for example, lands on the third row.
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub


	Public ReadOnly Property Joins As JoinsProxy
		Get
			' The proxy is created and registered with Query.SetJoins only on first access. Later
			' reads return the same registered instance, so joins added through it reach the
			' query.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property


	#End Region

	#Region "MensBoletoDetalheColumnNames"

	''' <summary>
	''' Every property in this class calls CriaADODBAParameter each time it is read, so the class
	''' holds no state of its own. The SQL types follow the .NET property types: SmallInt for Short,
	''' TinyInt for Byte, and VarChar for String.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Empresa_mbd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_mbd", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Banco_mbd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Banco_mbd", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoMbl_mbd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoMbl_mbd", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumMensMbl_mbd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumMensMbl_mbd", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Num_mbd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_mbd", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Mensagem_mbd As UAUADODB.Parameter
			Get
				' Mensagem_mbd is declared with size 800 and CampoValor_mbd with size 30. The
				' numeric parameters pass 0 for this third argument.
				Return UAUADODBUtil.CriaADODBAParameter("@Mensagem_mbd", SqlDbType.VarChar, 800)
			End Get
		End Property

		Public Shared ReadOnly Property CampoValor_mbd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CampoValor_mbd", SqlDbType.VarChar, 30)
			End Get
		End Property

	End Class

	''' <summary>
	''' A COM-visible wrapper that exposes the ColumnNames constants as instance properties, for
	''' callers that cannot read Visual Basic constants. ColumnNamesCOM returns it.
	''' </summary>
	<ComClass()> _
	Public Class MensBoletoDetalheColumnNames

		Public ReadOnly Property Empresa_mbd As String
			Get
				Return ColumnNames.Empresa_mbd
			End Get
		End Property

		Public ReadOnly Property Banco_mbd As String
			Get
				Return ColumnNames.Banco_mbd
			End Get
		End Property

		Public ReadOnly Property TipoMbl_mbd As String
			Get
				Return ColumnNames.TipoMbl_mbd
			End Get
		End Property

		Public ReadOnly Property NumMensMbl_mbd As String
			Get
				Return ColumnNames.NumMensMbl_mbd
			End Get
		End Property

		Public ReadOnly Property Num_mbd As String
			Get
				Return ColumnNames.Num_mbd
			End Get
		End Property

		Public ReadOnly Property Mensagem_mbd As String
			Get
				Return ColumnNames.Mensagem_mbd
			End Get
		End Property

		Public ReadOnly Property CampoValor_mbd As String
			Get
				Return ColumnNames.CampoValor_mbd
			End Get
		End Property


	End Class


	<ComVisible(False)> _
	Public Class ColumnNames

		''' <summary>
		''' These constants are the dictionary keys used by the join lookups and the column names
		''' given to every where and aggregate parameter. Each one must stay equal to its Parameters
		''' name without the "@".
		''' </summary>
		Public Const Empresa_mbd As String = "Empresa_mbd"
		Public Const Banco_mbd As String = "Banco_mbd"
		Public Const TipoMbl_mbd As String = "TipoMbl_mbd"
		Public Const NumMensMbl_mbd As String = "NumMensMbl_mbd"
		Public Const Num_mbd As String = "Num_mbd"
		Public Const Mensagem_mbd As String = "Mensagem_mbd"
		Public Const CampoValor_mbd As String = "CampoValor_mbd"

	End Class

	#End Region

	#Region "MyFields"
	''' <summary>
	''' Plain holders for UAUADODB.Field references, one for each column. This class has no logic of
	''' its own, and only the outer class's typed properties read it, through GetField.
	''' </summary>
	Private Class MyFields

		Private _Empresa_mbd As UAUADODB.Field

		Private _Banco_mbd As UAUADODB.Field

		Private _TipoMbl_mbd As UAUADODB.Field

		Private _NumMensMbl_mbd As UAUADODB.Field

		Private _Num_mbd As UAUADODB.Field

		Private _Mensagem_mbd As UAUADODB.Field

		Private _CampoValor_mbd As UAUADODB.Field



		Public Property Empresa_mbd As UAUADODB.Field
			Get
				Return Me._Empresa_mbd
			End Get
			Set
				Me._Empresa_mbd = value
			End Set
		End Property
		Public Property Banco_mbd As UAUADODB.Field
			Get
				Return Me._Banco_mbd
			End Get
			Set
				Me._Banco_mbd = value
			End Set
		End Property
		Public Property TipoMbl_mbd As UAUADODB.Field
			Get
				Return Me._TipoMbl_mbd
			End Get
			Set
				Me._TipoMbl_mbd = value
			End Set
		End Property
		Public Property NumMensMbl_mbd As UAUADODB.Field
			Get
				Return Me._NumMensMbl_mbd
			End Get
			Set
				Me._NumMensMbl_mbd = value
			End Set
		End Property
		Public Property Num_mbd As UAUADODB.Field
			Get
				Return Me._Num_mbd
			End Get
			Set
				Me._Num_mbd = value
			End Set
		End Property
		Public Property Mensagem_mbd As UAUADODB.Field
			Get
				Return Me._Mensagem_mbd
			End Get
			Set
				Me._Mensagem_mbd = value
			End Set
		End Property
		Public Property CampoValor_mbd As UAUADODB.Field
			Get
				Return Me._CampoValor_mbd
			End Get
			Set
				Me._CampoValor_mbd = value
			End Set
		End Property

	End Class
	#End Region

	#Region "WhereClause"

	''' <summary>
	''' Two levels of access are offered. The TearOff properties add a new equality condition to the
	''' Query on every read. The cached properties below add one condition per column and keep
	''' returning it until WhereClauseReset runs.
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

		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Empresa_mbd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_mbd, Parameters.Empresa_mbd, WhereParameter.Operand.Equal)
					' The condition is added to the entity's Query on every read of this property.
					' Reading TearOff.Empresa_mbd twice therefore registers two separate
					' conditions.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_mbd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_mbd, Parameters.Banco_mbd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoMbl_mbd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoMbl_mbd, Parameters.TipoMbl_mbd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMensMbl_mbd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMensMbl_mbd, Parameters.NumMensMbl_mbd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_mbd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_mbd, Parameters.Num_mbd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Mensagem_mbd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Mensagem_mbd, Parameters.Mensagem_mbd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CampoValor_mbd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CampoValor_mbd, Parameters.CampoValor_mbd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause As WhereClause
		End Class

		''' <summary>
		''' ClearWhereParameters
		''' </summary>
		''' <remarks>ClearWhereParameters</remarks>
		Public Sub WhereClauseReset()

			' Clearing the cached references means the next read of a column property goes through
			' TearOff again. That creates a fresh condition and registers it with the Query.
			Me._Empresa_mbd_W = Nothing

			Me._Banco_mbd_W = Nothing

			Me._TipoMbl_mbd_W = Nothing

			Me._NumMensMbl_mbd_W = Nothing

			Me._Num_mbd_W = Nothing

			Me._Mensagem_mbd_W = Nothing

			Me._CampoValor_mbd_W = Nothing


			' The cached fields and the Query's where list are cleared together. If only one were
			' cleared, a cached parameter could point at a condition the query no longer holds.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _Empresa_mbd_W As WhereParameter = Nothing

		Private _Banco_mbd_W As WhereParameter = Nothing

		Private _TipoMbl_mbd_W As WhereParameter = Nothing

		Private _NumMensMbl_mbd_W As WhereParameter = Nothing

		Private _Num_mbd_W As WhereParameter = Nothing

		Private _Mensagem_mbd_W As WhereParameter = Nothing

		Private _CampoValor_mbd_W As WhereParameter = Nothing

		Public ReadOnly Property Empresa_mbd As WhereParameter
			Get
				' On the first read, the condition is created through TearOff, which also
				' registers it with the Query. Later reads return the same object, so callers can
				' set its value or operand without duplicating the condition.
				If Me._Empresa_mbd_W Is Nothing Then
					Me._Empresa_mbd_W = TearOff.Empresa_mbd
				End If
				Return Me._Empresa_mbd_W
			End Get
		End Property

		Public ReadOnly Property Banco_mbd As WhereParameter
			Get
				If Me._Banco_mbd_W Is Nothing Then
					Me._Banco_mbd_W = TearOff.Banco_mbd
				End If
				Return Me._Banco_mbd_W
			End Get
		End Property

		Public ReadOnly Property TipoMbl_mbd As WhereParameter
			Get
				If Me._TipoMbl_mbd_W Is Nothing Then
					Me._TipoMbl_mbd_W = TearOff.TipoMbl_mbd
				End If
				Return Me._TipoMbl_mbd_W
			End Get
		End Property

		Public ReadOnly Property NumMensMbl_mbd As WhereParameter
			Get
				If Me._NumMensMbl_mbd_W Is Nothing Then
					Me._NumMensMbl_mbd_W = TearOff.NumMensMbl_mbd
				End If
				Return Me._NumMensMbl_mbd_W
			End Get
		End Property

		Public ReadOnly Property Num_mbd As WhereParameter
			Get
				If Me._Num_mbd_W Is Nothing Then
					Me._Num_mbd_W = TearOff.Num_mbd
				End If
				Return Me._Num_mbd_W
			End Get
		End Property

		Public ReadOnly Property Mensagem_mbd As WhereParameter
			Get
				If Me._Mensagem_mbd_W Is Nothing Then
					Me._Mensagem_mbd_W = TearOff.Mensagem_mbd
				End If
				Return Me._Mensagem_mbd_W
			End Get
		End Property

		Public ReadOnly Property CampoValor_mbd As WhereParameter
			Get
				If Me._CampoValor_mbd_W Is Nothing Then
					Me._CampoValor_mbd_W = TearOff.CampoValor_mbd
				End If
				Return Me._CampoValor_mbd_W
			End Get
		End Property

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	#End Region

	#Region "AggregateClause"
	''' <summary>
	''' Has the same structure as WhereClause. The only difference is that conditions are added to
	''' the Query's aggregate list, and AggregateClauseReset flushes that list.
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

			Public ReadOnly Property Empresa_mbd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_mbd, Parameters.Empresa_mbd)
					' As with TearOffWhereParameter, every read adds a new AggregateParameter. The
					' cached properties of AggregateClause are what keep one parameter per column.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_mbd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_mbd, Parameters.Banco_mbd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoMbl_mbd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoMbl_mbd, Parameters.TipoMbl_mbd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMensMbl_mbd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMensMbl_mbd, Parameters.NumMensMbl_mbd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_mbd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_mbd, Parameters.Num_mbd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Mensagem_mbd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Mensagem_mbd, Parameters.Mensagem_mbd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CampoValor_mbd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CampoValor_mbd, Parameters.CampoValor_mbd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class

		''' <summary>
		''' AggregateParameters
		''' </summary>
		''' <remarks>AggregateParameters</remarks>
		Public Sub AggregateClauseReset()

			Me._Empresa_mbd_W = Nothing

			Me._Banco_mbd_W = Nothing

			Me._TipoMbl_mbd_W = Nothing

			Me._NumMensMbl_mbd_W = Nothing

			Me._Num_mbd_W = Nothing

			Me._Mensagem_mbd_W = Nothing

			Me._CampoValor_mbd_W = Nothing


			' The cached aggregate references and the Query's aggregate list are cleared together,
			' so the next property access rebuilds and re-registers its parameter.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _Empresa_mbd_W As AggregateParameter = Nothing

		Private _Banco_mbd_W As AggregateParameter = Nothing

		Private _TipoMbl_mbd_W As AggregateParameter = Nothing

		Private _NumMensMbl_mbd_W As AggregateParameter = Nothing

		Private _Num_mbd_W As AggregateParameter = Nothing

		Private _Mensagem_mbd_W As AggregateParameter = Nothing

		Private _CampoValor_mbd_W As AggregateParameter = Nothing

		Public ReadOnly Property Empresa_mbd As AggregateParameter
			Get
				If Me._Empresa_mbd_W Is Nothing Then
					Me._Empresa_mbd_W = TearOff.Empresa_mbd
				End If
				Return Me._Empresa_mbd_W
			End Get
		End Property

		Public ReadOnly Property Banco_mbd As AggregateParameter
			Get
				If Me._Banco_mbd_W Is Nothing Then
					Me._Banco_mbd_W = TearOff.Banco_mbd
				End If
				Return Me._Banco_mbd_W
			End Get
		End Property

		Public ReadOnly Property TipoMbl_mbd As AggregateParameter
			Get
				If Me._TipoMbl_mbd_W Is Nothing Then
					Me._TipoMbl_mbd_W = TearOff.TipoMbl_mbd
				End If
				Return Me._TipoMbl_mbd_W
			End Get
		End Property

		Public ReadOnly Property NumMensMbl_mbd As AggregateParameter
			Get
				If Me._NumMensMbl_mbd_W Is Nothing Then
					Me._NumMensMbl_mbd_W = TearOff.NumMensMbl_mbd
				End If
				Return Me._NumMensMbl_mbd_W
			End Get
		End Property

		Public ReadOnly Property Num_mbd As AggregateParameter
			Get
				If Me._Num_mbd_W Is Nothing Then
					Me._Num_mbd_W = TearOff.Num_mbd
				End If
				Return Me._Num_mbd_W
			End Get
		End Property

		Public ReadOnly Property Mensagem_mbd As AggregateParameter
			Get
				If Me._Mensagem_mbd_W Is Nothing Then
					Me._Mensagem_mbd_W = TearOff.Mensagem_mbd
				End If
				Return Me._Mensagem_mbd_W
			End Get
		End Property

		Public ReadOnly Property CampoValor_mbd As AggregateParameter
			Get
				If Me._CampoValor_mbd_W Is Nothing Then
					Me._CampoValor_mbd_W = TearOff.CampoValor_mbd
				End If
				Return Me._CampoValor_mbd_W
			End Get
		End Property

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class
	#End Region

	#Region "JoinClause"

	''' <summary>
	''' Wraps one JoinParameter taken from JoinsProxy. The column properties and AddJoinCondition
	''' add conditions to that JoinParameter, and AddResultColumn chooses which columns of the
	''' joined table are returned.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The TearOff object is given the JoinParameter itself, not this JoinClause. Conditions
		''' therefore belong to the JoinParameter and remain there when this wrapper is discarded.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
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


			Public ReadOnly Property Empresa_mbd() As JoinCondition
				Get
					Dim where As JoinCondition

					' Unlike the where and aggregate TearOffs, this first looks up an existing
					' condition keyed by the column name. Reading the property again returns the
					' condition already present instead of adding another.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_mbd) Then
						where = Me._clause.JoinConditions(ColumnNames.Empresa_mbd)
					Else
						' New conditions use an equality operand and name MensBoletoDetalhe as
						' their table, which is the last constructor argument. Conditions built by
						' AddJoinCondition pass Nothing in that position.
						where = New JoinCondition(ColumnNames.Empresa_mbd, Parameters.Empresa_mbd, "", WhereParameter.Operand.Equal, False, Nothing, "MensBoletoDetalhe")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_mbd() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Banco_mbd) Then
						where = Me._clause.JoinConditions(ColumnNames.Banco_mbd)
					Else
						where = New JoinCondition(ColumnNames.Banco_mbd, Parameters.Banco_mbd, "", WhereParameter.Operand.Equal, False, Nothing, "MensBoletoDetalhe")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property TipoMbl_mbd() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoMbl_mbd) Then
						where = Me._clause.JoinConditions(ColumnNames.TipoMbl_mbd)
					Else
						where = New JoinCondition(ColumnNames.TipoMbl_mbd, Parameters.TipoMbl_mbd, "", WhereParameter.Operand.Equal, False, Nothing, "MensBoletoDetalhe")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumMensMbl_mbd() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumMensMbl_mbd) Then
						where = Me._clause.JoinConditions(ColumnNames.NumMensMbl_mbd)
					Else
						where = New JoinCondition(ColumnNames.NumMensMbl_mbd, Parameters.NumMensMbl_mbd, "", WhereParameter.Operand.Equal, False, Nothing, "MensBoletoDetalhe")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Num_mbd() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_mbd) Then
						where = Me._clause.JoinConditions(ColumnNames.Num_mbd)
					Else
						where = New JoinCondition(ColumnNames.Num_mbd, Parameters.Num_mbd, "", WhereParameter.Operand.Equal, False, Nothing, "MensBoletoDetalhe")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Mensagem_mbd() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Mensagem_mbd) Then
						where = Me._clause.JoinConditions(ColumnNames.Mensagem_mbd)
					Else
						where = New JoinCondition(ColumnNames.Mensagem_mbd, Parameters.Mensagem_mbd, "", WhereParameter.Operand.Equal, False, Nothing, "MensBoletoDetalhe")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property CampoValor_mbd() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CampoValor_mbd) Then
						where = Me._clause.JoinConditions(ColumnNames.CampoValor_mbd)
					Else
						where = New JoinCondition(ColumnNames.CampoValor_mbd, Parameters.CampoValor_mbd, "", WhereParameter.Operand.Equal, False, Nothing, "MensBoletoDetalhe")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Private _clause As JoinParameter
		End Class

		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Removes every condition on this join, including any created through the column
		''' properties. Their cached _J references are set back to Nothing too.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_mbd_J = Nothing
			Me._Banco_mbd_J = Nothing
			Me._TipoMbl_mbd_J = Nothing
			Me._NumMensMbl_mbd_J = Nothing
			Me._Num_mbd_J = Nothing
			Me._Mensagem_mbd_J = Nothing
			Me._CampoValor_mbd_J = Nothing
		End Sub

		''' <summary>
		''' Builds a condition on the current join from any parameter. If a condition with the
		''' computed key already exists, it is returned instead of adding a duplicate. In that case
		''' the Operand argument is ignored.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim columnNameCollection As String
			' Without a source clause, the key is the bare column name: "@Num_mbd" gives
			' "Num_mbd". With a source clause whose alias is B, the key becomes "[B].[Num_mbd]",
			' which qualifies the column with the other join's alias.
			If FromJoinClause Is Nothing Then
				columnNameCollection = ColumnParameter.Name.Replace("@", "")
			Else
				columnNameCollection = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			Dim j As JoinCondition
			If Me._joinparameter.JoinConditions.ContainsKey(columnNameCollection) Then
				j = Me._joinparameter.JoinConditions.Item(columnNameCollection)
			Else

				j = New JoinCondition(columnNameCollection, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(j)

			End If

			Return j
		End Function


		Public ReadOnly Property Empresa_mbd As JoinCondition
			Get
				' The cached condition lives only as long as this JoinClause. Because
				' JoinsProxy.Item returns a new wrapper on every call, a later wrapper finds the
				' stored condition again through the keyed lookup in TearOff.
				If Me._Empresa_mbd_J Is Nothing Then
					Me._Empresa_mbd_J = TearOff.Empresa_mbd
				End If
				Return Me._Empresa_mbd_J
			End Get
		End Property

		Public ReadOnly Property Banco_mbd As JoinCondition
			Get
				If Me._Banco_mbd_J Is Nothing Then
					Me._Banco_mbd_J = TearOff.Banco_mbd
				End If
				Return Me._Banco_mbd_J
			End Get
		End Property

		Public ReadOnly Property TipoMbl_mbd As JoinCondition
			Get
				If Me._TipoMbl_mbd_J Is Nothing Then
					Me._TipoMbl_mbd_J = TearOff.TipoMbl_mbd
				End If
				Return Me._TipoMbl_mbd_J
			End Get
		End Property

		Public ReadOnly Property NumMensMbl_mbd As JoinCondition
			Get
				If Me._NumMensMbl_mbd_J Is Nothing Then
					Me._NumMensMbl_mbd_J = TearOff.NumMensMbl_mbd
				End If
				Return Me._NumMensMbl_mbd_J
			End Get
		End Property

		Public ReadOnly Property Num_mbd As JoinCondition
			Get
				If Me._Num_mbd_J Is Nothing Then
					Me._Num_mbd_J = TearOff.Num_mbd
				End If
				Return Me._Num_mbd_J
			End Get
		End Property

		Public ReadOnly Property Mensagem_mbd As JoinCondition
			Get
				If Me._Mensagem_mbd_J Is Nothing Then
					Me._Mensagem_mbd_J = TearOff.Mensagem_mbd
				End If
				Return Me._Mensagem_mbd_J
			End Get
		End Property

		Public ReadOnly Property CampoValor_mbd As JoinCondition
			Get
				If Me._CampoValor_mbd_J Is Nothing Then
					Me._CampoValor_mbd_J = TearOff.CampoValor_mbd
				End If
				Return Me._CampoValor_mbd_J
			End Get
		End Property


		Private _Empresa_mbd_J As JoinCondition = Nothing

		Private _Banco_mbd_J As JoinCondition = Nothing

		Private _TipoMbl_mbd_J As JoinCondition = Nothing

		Private _NumMensMbl_mbd_J As JoinCondition = Nothing

		Private _Num_mbd_J As JoinCondition = Nothing

		Private _Mensagem_mbd_J As JoinCondition = Nothing

		Private _CampoValor_mbd_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

	End Class

	''' <summary>
	''' Subclasses ListJoinsParameter and is registered with Query by the Joins property. Its
	''' indexer shadows the base one so that callers get typed JoinClause wrappers.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Public Sub New()

		End Sub

		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					' A new JoinClause is built around the stored JoinParameter on each call. An
					' alias that is not present returns Nothing, not an exception, so callers must
					' check for Nothing before use.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

	#End Region

	#Region "Validate - AddNew e Delete"

	Private Sub ValidaDados(ByVal objMensBoletoDetalheInfo As MensBoletoDetalheInfo)
		Try

			' Throw without an argument rethrows the same exception with its stack trace intact.
			' These Try blocks therefore leave error behaviour unchanged.
			ValidaDadosNotNull(objMensBoletoDetalheInfo)

		Catch ex As Exception

			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal Banco_mbd As Short, ByVal Empresa_mbd As Short, ByVal NumMensMbl_mbd As Byte, ByVal Num_mbd As Byte, ByVal TipoMbl_mbd As Byte)

	End Sub

	Private Sub ValidaDadosNotNull(ByVal objMensBoletoDetalheInfo As MensBoletoDetalheInfo)

		Dim strCampo As String = ""

		Try

			' Only Mensagem_mbd is required, and the check is for Nothing only. An empty string
			' passes, and CampoValor_mbd may be null.
			If objMensBoletoDetalheInfo.Mensagem_mbd Is Nothing Then
				strCampo = strCampo & "Mensagem_mbd,"
			End If


			If strCampo <> "" Then
				' The names of the failing fields are joined with a trailing comma, for example
				' "Mensagem_mbd,", and passed to ExceptionValoresInvalidos.
				Throw New ExceptionValoresInvalidos("", strCampo)
			End If


		Catch ex As Exception
			Throw
		End Try

	End Sub

	#End Region

	#Region "AddNew - Insert - Alter"

	''' <summary>
	''' Works as an in-memory upsert. A row already loaded with the same key is edited in place;
	''' otherwise a new row is appended. The values are then copied from the info object into
	''' whichever row is current.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objMensBoletoDetalheInfo As MensBoletoDetalheInfo)

		Try

			ValidaDados(objMensBoletoDetalheInfo)


			' With no rows loaded there is nothing to search, so a new row is always appended.
			If (MyBase.RowCount <> 0) Then

				MyBase.FindByPrimaryKey(objMensBoletoDetalheInfo)

				' FindByPrimaryKey leaves the view at EOF when no loaded row has the key. Only
				' then is a new row added; if a match is found, the assignments below overwrite
				' that row.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If


			Me.Empresa_mbd = objMensBoletoDetalheInfo.Empresa_mbd
			Me.Banco_mbd = objMensBoletoDetalheInfo.Banco_mbd
			Me.TipoMbl_mbd = objMensBoletoDetalheInfo.TipoMbl_mbd
			Me.NumMensMbl_mbd = objMensBoletoDetalheInfo.NumMensMbl_mbd
			Me.Num_mbd = objMensBoletoDetalheInfo.Num_mbd
			Me.Mensagem_mbd = objMensBoletoDetalheInfo.Mensagem_mbd
			' The null state of CampoValor_mbd is copied from the info object, not its value, so a
			' null there stays null in the row instead of being stored as a string.
			If objMensBoletoDetalheInfo.IsColumnNull(objMensBoletoDetalheInfo.ColumnNames().CampoValor_mbd) Then
				MyBase.SetColumnNull(objMensBoletoDetalheInfo.ColumnNames().CampoValor_mbd)
			Else
				Me.CampoValor_mbd = objMensBoletoDetalheInfo.CampoValor_mbd
			End If


		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Insert(ByVal objMensBoletoDetalheInfo As MensBoletoDetalheInfo)

		Try

			ValidaDados(objMensBoletoDetalheInfo)

			' Validation runs before the base Insert, so an info object without Mensagem_mbd fails
			' before any base work starts. Alter is guarded in the same way.
			MyBase.Insert(objMensBoletoDetalheInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Overloads Sub Alter(ByVal objMensBoletoDetalheInfo As MensBoletoDetalheInfo)

		Try

			ValidaDados(objMensBoletoDetalheInfo)

			MyBase.Alter(objMensBoletoDetalheInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	#End Region

	#Region "Delete"

	Public Overloads Sub Delete(ByVal Banco_mbd As Short, ByVal Empresa_mbd As Short, ByVal NumMensMbl_mbd As Byte, ByVal Num_mbd As Byte, ByVal TipoMbl_mbd As Byte)

		Try

			ValidaDELETE(Banco_mbd, Empresa_mbd, NumMensMbl_mbd, Num_mbd, TipoMbl_mbd)


			' Only the five key fields are filled. The overload below copies only those fields
			' again before it searches the loaded rows.
			Dim obj As New MensBoletoDetalheInfo()

			obj.Empresa_mbd = Empresa_mbd
			obj.Banco_mbd = Banco_mbd
			obj.TipoMbl_mbd = TipoMbl_mbd
			obj.NumMensMbl_mbd = NumMensMbl_mbd
			obj.Num_mbd = Num_mbd
			' Me.Delete with an info argument resolves to the overload below, so deleting by key
			' follows the same path as deleting by info object.
			Me.Delete(obj)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Overloads Sub Delete(ByVal objMensBoletoDetalheInfo As MensBoletoDetalheInfo)

		Dim obj As New MensBoletoDetalhe()

		Try

			ValidaDELETE(objMensBoletoDetalheInfo.Banco_mbd, objMensBoletoDetalheInfo.Empresa_mbd, objMensBoletoDetalheInfo.NumMensMbl_mbd, objMensBoletoDetalheInfo.Num_mbd, objMensBoletoDetalheInfo.TipoMbl_mbd)

			' The base Delete receives the caller's info object. The code after it only keeps the
			' locally loaded rows in step with that delete.
			MyBase.Delete(objMensBoletoDetalheInfo)

			If (MyBase.RowCount <> 0) Then

				' The search below moves the cursor, so these base calls bracket it:
				' ArmazenarPosicaoEFiltro runs before the search and RestaurarPosicaoFiltro after
				' it.
				MyBase.ArmazenarPosicaoEFiltro()

				Dim objMensBoletoDetalheInfoPK As New MensBoletoDetalheInfo()

				objMensBoletoDetalheInfoPK.Empresa_mbd = objMensBoletoDetalheInfo.Empresa_mbd
				objMensBoletoDetalheInfoPK.Banco_mbd = objMensBoletoDetalheInfo.Banco_mbd
				objMensBoletoDetalheInfoPK.TipoMbl_mbd = objMensBoletoDetalheInfo.TipoMbl_mbd
				objMensBoletoDetalheInfoPK.NumMensMbl_mbd = objMensBoletoDetalheInfo.NumMensMbl_mbd
				objMensBoletoDetalheInfoPK.Num_mbd = objMensBoletoDetalheInfo.Num_mbd
				' The search uses an info object that carries only the key fields, so a loaded row
				' matches on its key whatever its other values are.
				MyBase.FindByPrimaryKey(objMensBoletoDetalheInfoPK)

				If (Not Me.DefaultView.EOF) Then
					' Only the current row found by the search is removed and accepted. If no
					' loaded row has the key, the view is left unchanged.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()


			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	#End Region

	Public Function GetInfoData() As MensBoletoDetalheInfo

		Dim obj As MensBoletoDetalheInfo = New MensBoletoDetalheInfo()

		' The object is left unpopulated when the view is at BOF or EOF, that is, when there
		' is no current row. Otherwise the current fields are copied.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			obj.Empresa_mbd = Me.Empresa_mbd
			obj.Banco_mbd = Me.Banco_mbd
			obj.TipoMbl_mbd = Me.TipoMbl_mbd
			obj.NumMensMbl_mbd = Me.NumMensMbl_mbd
			obj.Num_mbd = Me.Num_mbd
			obj.Mensagem_mbd = Me.Mensagem_mbd
			' CampoValor_mbd is copied only when it is not null, so a null column is never read
			' through the typed property. AddNew checks the same column with IsColumnNull on the
			' info object.
			If Not MyBase.IsColumnNull("CampoValor_mbd") Then
				obj.CampoValor_mbd = Me.CampoValor_mbd
			End If
		End If

		Return obj
	End Function

End Class
