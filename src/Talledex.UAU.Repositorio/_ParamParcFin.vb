' Maps the ParamParcFin table onto a recordset-backed entity. The typed and string properties read
' and write columns of the current row. LoadAll and LoadByPrimaryKey fill the recordset with
' SELECTs, and the Get*Command overrides build the INSERT, UPDATE and DELETE commands that the
' base class runs. The Info-based methods validate an info object, then either fill an in-memory
' row (AddNew) or pass the object to the base Insert, Alter and Delete; Delete also removes the
' matching row from the loaded recordset. Where, Aggregate and Joins are builders, each created
' once on first use, that push conditions into the base Query using the names and parameter shapes
' from the nested Parameters and ColumnNames classes. All SQL here targets the table name set as
' QuerySource in the constructor.
Option Explicit On
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


''' <summary>
''' The table has a single key column, NumParam_ppf, which is also the identity column. The insert
''' command depends on this: it leaves that column out of the inserted list and reads it back
''' through an output parameter.
''' </summary>
Public MustInherit Class _ParamParcFin
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. Each property passes its slot, together with the column
	''' name, to GetField before reading or writing the value.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' Where, Aggregate and Joins each create their builder only on first use and then reuse it.
	''' Conditions added through any reference therefore accumulate on the same entity query.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created and registered with Query only once; every later read of Joins returns this same
	''' proxy.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Built on the first call of ColumnNamesCOM and reused on every call after that.
	''' </summary>
	Private _columnNamesCOM As ParamParcFinColumnNames

	Public Sub New()
		' Every SELECT, INSERT, UPDATE and DELETE built in this class, and every where parameter,
		' uses this table name.
		Me.QuerySource = "ParamParcFin"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Selects every row of the table with a Nothing parameter list and returns the success flag
	''' from LoadFromSql.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim paramList As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, paramList, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the row whose NumParam_ppf equals the argument. The SQL is the parameter declaration
	''' text from CriaDeclaracaoParametros, then the SELECT up to WHERE. wherePk is still empty when
	''' the SELECT text is built, so the key condition enters the SQL only through the final
	''' concatenation with GetWherePrimaryKey.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumParam_ppf As Integer) As Boolean
		Dim paramList As New ListDictionary()
		Dim wherePk As String = ""
		paramList.Add(Parameters.NumParam_ppf, NumParam_ppf)
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePk
		wherePk = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql & wherePk, paramList, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Creates the COM-visible column-name object on first call; its properties return the same
	''' strings as the ColumnNames constants.
	''' </summary>
	Public Function ColumnNamesCOM() As ParamParcFinColumnNames
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New ParamParcFinColumnNames()
		End If
		Return _columnNamesCOM
	End Function

#Region "Properties"
	''' <summary>
	''' Each typed accessor reads or writes the current row. The string passed to GetField is the
	''' column name and matches the constant of the same name in ColumnNames.
	''' </summary>
	Public Overridable Property NumParam_ppf() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumParam_ppf, "NumParam_ppf"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumParam_ppf, "NumParam_ppf"), Value)
		End Set
	End Property

	Public Overridable Property TipoCusta_ppf() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.TipoCusta_ppf, "TipoCusta_ppf"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.TipoCusta_ppf, "TipoCusta_ppf"), Value)
		End Set
	End Property

	Public Overridable Property DiaVencimento_ppf() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.DiaVencimento_ppf, "DiaVencimento_ppf"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.DiaVencimento_ppf, "DiaVencimento_ppf"), Value)
		End Set
	End Property

	Public Overridable Property Competencia_ppf() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.Competencia_ppf, "Competencia_ppf"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.Competencia_ppf, "Competencia_ppf"), Value)
		End Set
	End Property

	Public Overridable Property PadraoCobrancaObra_ppf() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.PadraoCobrancaObra_ppf, "PadraoCobrancaObra_ppf"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.PadraoCobrancaObra_ppf, "PadraoCobrancaObra_ppf"), Value)
		End Set
	End Property
#End Region

#Region "String Properties"
	''' <summary>
	''' An empty string and database null map onto each other in both directions. Reading a null
	''' column gives "", and assigning "" sets the column to null instead of parsing it. Any other
	''' text is parsed by SetIntegerAsString and stored through the typed property, so "15" stores
	''' the integer 15.
	''' </summary>
	Public Overridable Property s_NumParam_ppf() As String
		Get
			If MyBase.IsColumnNull("NumParam_ppf") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParam_ppf, "NumParam_ppf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumParam_ppf")
			Else
				Me.NumParam_ppf = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoCusta_ppf() As String
		Get
			If MyBase.IsColumnNull("TipoCusta_ppf") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.TipoCusta_ppf, "TipoCusta_ppf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("TipoCusta_ppf")
			Else
				Me.TipoCusta_ppf = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DiaVencimento_ppf() As String
		Get
			If MyBase.IsColumnNull("DiaVencimento_ppf") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.DiaVencimento_ppf, "DiaVencimento_ppf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DiaVencimento_ppf")
			Else
				Me.DiaVencimento_ppf = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Uses the same null mapping as the integer columns. Non-empty text is parsed into a DateTime
	''' by SetDateTimeAsString and stored through Competencia_ppf.
	''' </summary>
	Public Overridable Property s_Competencia_ppf() As String
		Get
			If MyBase.IsColumnNull("Competencia_ppf") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Competencia_ppf, "Competencia_ppf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Competencia_ppf")
			Else
				Me.Competencia_ppf = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Non-empty text goes through SetByteAsString, so the column holds a Byte, which matches the
	''' TinyInt parameter defined for it.
	''' </summary>
	Public Overridable Property s_PadraoCobrancaObra_ppf() As String
		Get
			If MyBase.IsColumnNull("PadraoCobrancaObra_ppf") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.PadraoCobrancaObra_ppf, "PadraoCobrancaObra_ppf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("PadraoCobrancaObra_ppf")
			Else
				Me.PadraoCobrancaObra_ppf = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
#End Region

	''' <summary>
	''' Returns the same WhereClause on every read. Conditions taken from it stay on Query until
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
	''' Returns the same AggregateClause on every read; its parameters stay on Query until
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

	''' <summary>
	''' Builds the INSERT from the same parameter collection the other commands use, but skips the
	''' key column because the database generates it. Columns and ? placeholders are appended in one
	''' pass, so they stay aligned with the parameters in collection order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New CommandClass()
		Dim columns As New StringBuilder()
		Dim values As New StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		For Each param As UAUADODB.Parameter In cmd.Parameters
			If param.Name <> Parameters.NumParam_ppf.Name Then
				columns.Append("[")
				columns.Append(param.Name.Replace("@", ""))
				columns.Append("],")
				values.Append("?,")
			End If
		Next

		' The key parameter is last in the collection, so it binds to the final ? in SELECT ? =
		' SCOPE_IDENTITY(). Marking it as output lets the generated identity come back through it.
		cmd.Parameters(Parameters.NumParam_ppf.Name).Direction = ParameterDirectionEnum.adParamOutput
		' With the four non-key parameters, the text becomes INSERT INTO [ParamParcFin]
		' ([TipoCusta_ppf],[DiaVencimento_ppf],[Competencia_ppf],[PadraoCobrancaObra_ppf]) VALUES
		' (?,?,?,?) followed by SELECT ? = SCOPE_IDENTITY(). ToString(0, Length - 1) drops each
		' trailing comma.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1), "?")
		Return cmd
	End Function

	''' <summary>
	''' Unlike the insert, all five parameters are appended, including the key. The SQL text comes
	''' from GetSQLUpdate, built over that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Only the key parameter is appended. The parameter declaration text comes first, then the
	''' DELETE, restricted by GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.NumParam_ppf)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' NumParam_ppf must stay last. GetInsertCommand skips it when listing columns and relies on it
	''' binding to the final ? of the SCOPE_IDENTITY select. Moving it earlier would misalign the
	''' positional placeholders.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.TipoCusta_ppf)
		cmd.Parameters.Append(Parameters.DiaVencimento_ppf)
		cmd.Parameters.Append(Parameters.Competencia_ppf)
		cmd.Parameters.Append(Parameters.PadraoCobrancaObra_ppf)
		cmd.Parameters.Append(Parameters.NumParam_ppf)
	End Sub

	''' <summary>
	''' NumParam_ppf is the only key column and also the identity column. That is why
	''' GetInsertCommand leaves it out of the inserted columns.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"NumParam_ppf"}
	End Function

	Protected Overrides Function GetIdentityField() As String
		Return "NumParam_ppf"
	End Function

	''' <summary>
	''' Positions the cursor by index from the first row: 0 or less stays on the first row, and
	''' Index 2 makes two MoveNext calls and lands on the third row. An index at or past
	''' RowCount moves RowCount - 1 times, which leaves the cursor on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' With no rows, Index >= RowCount holds for any Index of 0 or more. The loop bound
		' RowCount - 2 is then -2, so the loop runs zero times.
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
	''' Builds the proxy on first read and hands it to the query, so joins added later through any
	''' reference are the ones the query uses.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				' This runs only when the proxy is first created, so the query always holds this
				' same list.
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	''' <summary>
	''' Validation is currently only the not-null check. The catch rethrows with a bare Throw, which
	''' keeps the original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objParamParcFinInfo As ParamParcFinInfo)
		Try
			ValidaDadosNotNull(objParamParcFinInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal NumParam_ppf As Integer)
	End Sub

	''' <summary>
	''' Collects the names of unset required fields into a comma-separated list, then raises one
	''' ExceptionValoresInvalidos that names all of them.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objParamParcFinInfo As ParamParcFinInfo)
		Dim campos As String = ""
		Try
			' Competencia_ppf counts as unset when it equals the midnight value that CDate
			' produces from this time-only literal. In that case "Competencia_ppf," is added to
			' the list.
			If objParamParcFinInfo.Competencia_ppf = CDate("#12:00:00 AM#") Then
				campos &= "Competencia_ppf,"
			End If
			If campos <> "" Then
				Throw New ExceptionValoresInvalidos("", campos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Chooses which row to fill. With rows loaded, FindByPrimaryKey searches for the info's key,
	''' and a new row is added only when that search ends at EOF, so an existing match is
	''' overwritten in place. With no rows loaded, a new row is always added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objParamParcFinInfo As ParamParcFinInfo)
		Try
			ValidaDados(objParamParcFinInfo)
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objParamParcFinInfo)
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' NumParam_ppf is not copied because it is the identity column. Only the four data
			' columns are assigned to whichever row is now current.
			Me.TipoCusta_ppf = objParamParcFinInfo.TipoCusta_ppf
			Me.DiaVencimento_ppf = objParamParcFinInfo.DiaVencimento_ppf
			Me.Competencia_ppf = objParamParcFinInfo.Competencia_ppf
			Me.PadraoCobrancaObra_ppf = objParamParcFinInfo.PadraoCobrancaObra_ppf
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates first, so an unset Competencia_ppf throws before any insert. Returns the info's
	''' NumParam_ppf as it stands after MyBase.Insert.
	''' </summary>
	Public Overloads Function Insert(ByVal objParamParcFinInfo As ParamParcFinInfo) As Integer
		Try
			ValidaDados(objParamParcFinInfo)
			MyBase.Insert(objParamParcFinInfo)
			Return objParamParcFinInfo.NumParam_ppf
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Applies the same validation as Insert, then hands the whole info to the base Alter.
	''' </summary>
	Public Overloads Sub Alter(ByVal objParamParcFinInfo As ParamParcFinInfo)
		Try
			ValidaDados(objParamParcFinInfo)
			MyBase.Alter(objParamParcFinInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Wraps the key in an otherwise default info and forwards it to the info-based Delete, so both
	''' overloads share one path.
	''' </summary>
	Public Overloads Sub Delete(ByVal NumParam_ppf As Integer)
		Try
			ValidaDELETE(NumParam_ppf)
			Dim objInfo As New ParamParcFinInfo()
			objInfo.NumParam_ppf = NumParam_ppf
			Delete(objInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base first, then keeps the loaded recordset in step. When rows are
	''' present, it saves the position and filter, finds the deleted key, removes that row locally
	''' and accepts the change, then restores the position and filter.
	''' </summary>
	Public Overloads Sub Delete(ByVal objParamParcFinInfo As ParamParcFinInfo)
		Try
			ValidaDELETE(objParamParcFinInfo.NumParam_ppf)
			MyBase.Delete(objParamParcFinInfo)
			If MyBase.RowCount <> 0 Then
				MyBase.ArmazenarPosicaoEFiltro()
				' The lookup uses a fresh info that carries only the key, so the other values
				' passed in play no part in finding the row.
				Dim objInfo As New ParamParcFinInfo()
				objInfo.NumParam_ppf = objParamParcFinInfo.NumParam_ppf
				MyBase.FindByPrimaryKey(objInfo)
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				' Runs whether or not the key was found, so the caller's cursor and filter return
				' to where they were before the lookup.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies all five columns, the key included, from the current row into the new info.
	''' </summary>
	Public Function GetInfoData() As ParamParcFinInfo
		Dim objInfo As New ParamParcFinInfo()
		' The condition fails when the recordset is at EOF or BOF, that is, when there is no
		' current row. Then it yields an info with default values.
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
			objInfo.NumParam_ppf = Me.NumParam_ppf
			objInfo.TipoCusta_ppf = Me.TipoCusta_ppf
			objInfo.DiaVencimento_ppf = Me.DiaVencimento_ppf
			objInfo.Competencia_ppf = Me.Competencia_ppf
			objInfo.PadraoCobrancaObra_ppf = Me.PadraoCobrancaObra_ppf
		End If
		Return objInfo
	End Function

#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter on every read, so no parameter object is cached
	''' here. The names carry the @ prefix, which GetInsertCommand and AddJoinCondition strip to get
	''' column names.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Sub New()
		End Sub

		Public Shared ReadOnly Property NumParam_ppf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParam_ppf", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoCusta_ppf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoCusta_ppf", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DiaVencimento_ppf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DiaVencimento_ppf", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Competencia_ppf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Competencia_ppf", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property PadraoCobrancaObra_ppf() As UAUADODB.Parameter
			Get
				' TinyInt matches the Byte type of the PadraoCobrancaObra_ppf property.
				Return UAUADODBUtil.CriaADODBAParameter("@PadraoCobrancaObra_ppf", SqlDbType.TinyInt, 0)
			End Get
		End Property
	End Class
#End Region

#Region "Column Names"
	''' <summary>
	''' Exposes the same names as ColumnNames through instance properties for COM clients, which
	''' reach it through ColumnNamesCOM.
	''' </summary>
	<ComClass()> _
	Public Class ParamParcFinColumnNames

		Public Sub New()
		End Sub

		Public ReadOnly Property NumParam_ppf() As String
			Get
				Return "NumParam_ppf"
			End Get
		End Property

		Public ReadOnly Property TipoCusta_ppf() As String
			Get
				Return "TipoCusta_ppf"
			End Get
		End Property

		Public ReadOnly Property DiaVencimento_ppf() As String
			Get
				Return "DiaVencimento_ppf"
			End Get
		End Property

		Public ReadOnly Property Competencia_ppf() As String
			Get
				Return "Competencia_ppf"
			End Get
		End Property

		Public ReadOnly Property PadraoCobrancaObra_ppf() As String
			Get
				Return "PadraoCobrancaObra_ppf"
			End Get
		End Property
	End Class

	''' <summary>
	''' Constants used as column names by the where, aggregate and join builders. They are the same
	''' strings the typed properties pass to GetField and IsColumnNull.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const NumParam_ppf As String = "NumParam_ppf"
		Public Const TipoCusta_ppf As String = "TipoCusta_ppf"
		Public Const DiaVencimento_ppf As String = "DiaVencimento_ppf"
		Public Const Competencia_ppf As String = "Competencia_ppf"
		Public Const PadraoCobrancaObra_ppf As String = "PadraoCobrancaObra_ppf"

		Public Sub New()
		End Sub
	End Class
#End Region

#Region "Fields"
	''' <summary>
	''' A plain holder of one Field reference per column. It has no logic of its own, and GetField
	''' decides what goes into each slot.
	''' </summary>
	Private Class MyFields
		Private _NumParam_ppf As UAUADODB.Field
		Private _TipoCusta_ppf As UAUADODB.Field
		Private _DiaVencimento_ppf As UAUADODB.Field
		Private _Competencia_ppf As UAUADODB.Field
		Private _PadraoCobrancaObra_ppf As UAUADODB.Field

		Public Sub New()
		End Sub

		Public Property NumParam_ppf() As UAUADODB.Field
			Get
				Return _NumParam_ppf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumParam_ppf = Value
			End Set
		End Property

		Public Property TipoCusta_ppf() As UAUADODB.Field
			Get
				Return _TipoCusta_ppf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TipoCusta_ppf = Value
			End Set
		End Property

		Public Property DiaVencimento_ppf() As UAUADODB.Field
			Get
				Return _DiaVencimento_ppf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DiaVencimento_ppf = Value
			End Set
		End Property

		Public Property Competencia_ppf() As UAUADODB.Field
			Get
				Return _Competencia_ppf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Competencia_ppf = Value
			End Set
		End Property

		Public Property PadraoCobrancaObra_ppf() As UAUADODB.Field
			Get
				Return _PadraoCobrancaObra_ppf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_PadraoCobrancaObra_ppf = Value
			End Set
		End Property
	End Class
#End Region

#Region "Where Clause"
	''' <summary>
	''' Works in two layers. Each read of a TearOff property adds a new equality WhereParameter to
	''' the entity's Query. The properties of this class call TearOff once and cache the result, so
	''' repeated reads of Where.X reuse one condition, while reading TearOff.X twice adds two
	''' conditions for the same column.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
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

#Region "TearOff's"
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property NumParam_ppf() As WhereParameter
				Get
					' Each condition starts with the Equal operand and is registered under the
					' entity's QuerySource.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParam_ppf, Parameters.NumParam_ppf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCusta_ppf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoCusta_ppf, Parameters.TipoCusta_ppf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DiaVencimento_ppf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DiaVencimento_ppf, Parameters.DiaVencimento_ppf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Competencia_ppf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Competencia_ppf, Parameters.Competencia_ppf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PadraoCobrancaObra_ppf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PadraoCobrancaObra_ppf, Parameters.PadraoCobrancaObra_ppf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause As WhereClause
		End Class
#End Region

		Public ReadOnly Property NumParam_ppf() As WhereParameter
			Get
				If _NumParam_ppf_W Is Nothing Then
					_NumParam_ppf_W = TearOff.NumParam_ppf
				End If
				Return _NumParam_ppf_W
			End Get
		End Property

		Public ReadOnly Property TipoCusta_ppf() As WhereParameter
			Get
				If _TipoCusta_ppf_W Is Nothing Then
					_TipoCusta_ppf_W = TearOff.TipoCusta_ppf
				End If
				Return _TipoCusta_ppf_W
			End Get
		End Property

		Public ReadOnly Property DiaVencimento_ppf() As WhereParameter
			Get
				If _DiaVencimento_ppf_W Is Nothing Then
					_DiaVencimento_ppf_W = TearOff.DiaVencimento_ppf
				End If
				Return _DiaVencimento_ppf_W
			End Get
		End Property

		Public ReadOnly Property Competencia_ppf() As WhereParameter
			Get
				If _Competencia_ppf_W Is Nothing Then
					_Competencia_ppf_W = TearOff.Competencia_ppf
				End If
				Return _Competencia_ppf_W
			End Get
		End Property

		Public ReadOnly Property PadraoCobrancaObra_ppf() As WhereParameter
			Get
				If _PadraoCobrancaObra_ppf_W Is Nothing Then
					_PadraoCobrancaObra_ppf_W = TearOff.PadraoCobrancaObra_ppf
				End If
				Return _PadraoCobrancaObra_ppf_W
			End Get
		End Property

		Private _NumParam_ppf_W As WhereParameter = Nothing
		Private _TipoCusta_ppf_W As WhereParameter = Nothing
		Private _DiaVencimento_ppf_W As WhereParameter = Nothing
		Private _Competencia_ppf_W As WhereParameter = Nothing
		Private _PadraoCobrancaObra_ppf_W As WhereParameter = Nothing


		''' <summary>
		''' Clears the cached parameters and the query's where list together. Clearing only the
		''' query would leave the cached properties returning conditions that are no longer in it.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumParam_ppf_W = Nothing
			_TipoCusta_ppf_W = Nothing
			_DiaVencimento_ppf_W = Nothing
			_Competencia_ppf_W = Nothing
			_PadraoCobrancaObra_ppf_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class


#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Works like WhereClause. Each read of a TearOff property adds a new AggregateParameter to
	''' Query, and the properties of this class cache one per column until AggregateClauseReset.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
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
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property NumParam_ppf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParam_ppf, Parameters.NumParam_ppf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCusta_ppf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoCusta_ppf, Parameters.TipoCusta_ppf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DiaVencimento_ppf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DiaVencimento_ppf, Parameters.DiaVencimento_ppf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Competencia_ppf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Competencia_ppf, Parameters.Competencia_ppf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PadraoCobrancaObra_ppf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PadraoCobrancaObra_ppf, Parameters.PadraoCobrancaObra_ppf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
#End Region

		Public ReadOnly Property NumParam_ppf() As AggregateParameter
			Get
				If _NumParam_ppf_W Is Nothing Then
					_NumParam_ppf_W = TearOff.NumParam_ppf
				End If
				Return _NumParam_ppf_W
			End Get
		End Property

		Public ReadOnly Property TipoCusta_ppf() As AggregateParameter
			Get
				If _TipoCusta_ppf_W Is Nothing Then
					_TipoCusta_ppf_W = TearOff.TipoCusta_ppf
				End If
				Return _TipoCusta_ppf_W
			End Get
		End Property

		Public ReadOnly Property DiaVencimento_ppf() As AggregateParameter
			Get
				If _DiaVencimento_ppf_W Is Nothing Then
					_DiaVencimento_ppf_W = TearOff.DiaVencimento_ppf
				End If
				Return _DiaVencimento_ppf_W
			End Get
		End Property

		Public ReadOnly Property Competencia_ppf() As AggregateParameter
			Get
				If _Competencia_ppf_W Is Nothing Then
					_Competencia_ppf_W = TearOff.Competencia_ppf
				End If
				Return _Competencia_ppf_W
			End Get
		End Property

		Public ReadOnly Property PadraoCobrancaObra_ppf() As AggregateParameter
			Get
				If _PadraoCobrancaObra_ppf_W Is Nothing Then
					_PadraoCobrancaObra_ppf_W = TearOff.PadraoCobrancaObra_ppf
				End If
				Return _PadraoCobrancaObra_ppf_W
			End Get
		End Property

		Private _NumParam_ppf_W As AggregateParameter = Nothing
		Private _TipoCusta_ppf_W As AggregateParameter = Nothing
		Private _DiaVencimento_ppf_W As AggregateParameter = Nothing
		Private _Competencia_ppf_W As AggregateParameter = Nothing
		Private _PadraoCobrancaObra_ppf_W As AggregateParameter = Nothing

		''' <summary>
		''' Drops the cached aggregate parameters and flushes them from Query, so the next read of a
		''' property registers a fresh one.
		''' </summary>
		Public Sub AggregateClauseReset()

			_NumParam_ppf_W = Nothing
			_TipoCusta_ppf_W = Nothing
			_DiaVencimento_ppf_W = Nothing
			_Competencia_ppf_W = Nothing
			_PadraoCobrancaObra_ppf_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class


#End Region

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter taken from JoinsProxy and adds conditions to it. Unlike the where
	''' and aggregate tear-offs, lookups are keyed by column name in JoinConditions. Asking for the
	''' same column again returns the existing condition instead of adding another.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff() As TearOffJoinParameter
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
		''' Empties the join's condition dictionary and the cached conditions together, so no cached
		''' property returns a condition that the join no longer holds.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_NumParam_ppf_J = Nothing
			_TipoCusta_ppf_J = Nothing
			_DiaVencimento_ppf_J = Nothing
			_Competencia_ppf_J = Nothing
			_PadraoCobrancaObra_ppf_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim where As JoinCondition
			Dim columnName As String
			If FromJoinClause Is Nothing Then
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			If _joinparameter.JoinConditions.ContainsKey(columnName) Then
				where = _joinparameter.JoinConditions(columnName)
			Else
				where = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(where)
			End If
			Return where
		End Function

		''' <summary>
		''' The cache belongs to this JoinClause instance. JoinsProxy builds a new JoinClause on
		''' each indexer read, so the cache lasts only while the caller keeps that instance. The
		''' condition itself stays in the JoinParameter.
		''' </summary>
		Public ReadOnly Property NumParam_ppf() As JoinCondition
			Get
				If _NumParam_ppf_J Is Nothing Then
					_NumParam_ppf_J = TearOff.NumParam_ppf
				End If
				Return _NumParam_ppf_J
			End Get
		End Property

		Public ReadOnly Property TipoCusta_ppf() As JoinCondition
			Get
				If _TipoCusta_ppf_J Is Nothing Then
					_TipoCusta_ppf_J = TearOff.TipoCusta_ppf
				End If
				Return _TipoCusta_ppf_J
			End Get
		End Property

		Public ReadOnly Property DiaVencimento_ppf() As JoinCondition
			Get
				If _DiaVencimento_ppf_J Is Nothing Then
					_DiaVencimento_ppf_J = TearOff.DiaVencimento_ppf
				End If
				Return _DiaVencimento_ppf_J
			End Get
		End Property

		Public ReadOnly Property Competencia_ppf() As JoinCondition
			Get
				If _Competencia_ppf_J Is Nothing Then
					_Competencia_ppf_J = TearOff.Competencia_ppf
				End If
				Return _Competencia_ppf_J
			End Get
		End Property

		Public ReadOnly Property PadraoCobrancaObra_ppf() As JoinCondition
			Get
				If _PadraoCobrancaObra_ppf_J Is Nothing Then
					_PadraoCobrancaObra_ppf_J = TearOff.PadraoCobrancaObra_ppf
				End If
				Return _PadraoCobrancaObra_ppf_J
			End Get
		End Property

#Region "Join TearOff's"
		''' <summary>
		''' Each property looks up its bare column name in JoinConditions. It creates and registers
		''' an Equal condition tagged with ParamParcFin only when none exists, so a bare-name key
		''' added by AddJoinCondition without FromJoinClause is shared with these properties.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub


			Public ReadOnly Property NumParam_ppf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParam_ppf) Then
						where = Me._clause.JoinConditions(ColumnNames.NumParam_ppf)
					Else
						where = New JoinCondition(ColumnNames.NumParam_ppf, Parameters.NumParam_ppf, "", WhereParameter.Operand.Equal, False, Nothing, "ParamParcFin")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCusta_ppf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoCusta_ppf) Then
						where = Me._clause.JoinConditions(ColumnNames.TipoCusta_ppf)
					Else
						where = New JoinCondition(ColumnNames.TipoCusta_ppf, Parameters.TipoCusta_ppf, "", WhereParameter.Operand.Equal, False, Nothing, "ParamParcFin")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DiaVencimento_ppf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DiaVencimento_ppf) Then
						where = Me._clause.JoinConditions(ColumnNames.DiaVencimento_ppf)
					Else
						where = New JoinCondition(ColumnNames.DiaVencimento_ppf, Parameters.DiaVencimento_ppf, "", WhereParameter.Operand.Equal, False, Nothing, "ParamParcFin")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Competencia_ppf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Competencia_ppf) Then
						where = Me._clause.JoinConditions(ColumnNames.Competencia_ppf)
					Else
						where = New JoinCondition(ColumnNames.Competencia_ppf, Parameters.Competencia_ppf, "", WhereParameter.Operand.Equal, False, Nothing, "ParamParcFin")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property PadraoCobrancaObra_ppf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.PadraoCobrancaObra_ppf) Then
						where = Me._clause.JoinConditions(ColumnNames.PadraoCobrancaObra_ppf)
					Else
						where = New JoinCondition(ColumnNames.PadraoCobrancaObra_ppf, Parameters.PadraoCobrancaObra_ppf, "", WhereParameter.Operand.Equal, False, Nothing, "ParamParcFin")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Private _clause As JoinParameter
		End Class
#End Region

		Private _NumParam_ppf_J As JoinCondition = Nothing
		Private _TipoCusta_ppf_J As JoinCondition = Nothing
		Private _DiaVencimento_ppf_J As JoinCondition = Nothing
		Private _Competencia_ppf_J As JoinCondition = Nothing
		Private _PadraoCobrancaObra_ppf_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' The indexer shadows the base one and wraps the stored JoinParameter in a new JoinClause on
	''' every read. An alias that is not present yields Nothing rather than an exception, so callers
	''' must check the result before using it.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Public Sub New()
		End Sub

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


End Class
