' Maps the RiscoAmbTrab table onto an ADODB-backed entity. Typed and string-form column properties
' read and write the current recordset row, and nested clause classes register WHERE, aggregate
' and join conditions on the inherited Query object. Rows are loaded through LoadAll or
' LoadByPrimaryKey, which build SQL text from QuerySource and pass it to LoadFromSql. Insert,
' Alter, AddNew and Delete validate first and then hand off to the base class. The overridden
' command builders supply ADODB commands whose parameters come from the Parameters factory in one
' fixed column order. The three key columns CodAmbTr, CodTes and TipoTabTes must stay aligned
' across LoadByPrimaryKey, GetDeleteCommand, GetPrimaryKeyFields and both Delete overloads.
Option Strict Off
Option Explicit On

Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.UAUADODBUtil
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Base entity for the table. It is declared MustInherit, so callers work through a derived class;
''' Delete itself instantiates RiscoAmbTrab.
''' </summary>
Public MustInherit Class _RiscoAmbTrab
	Inherits SqlClientEntity

	''' <summary>
	''' Factory for the ADODB parameters of each column. Every property read calls
	''' CriaADODBAParameter again instead of returning a cached instance. Each parameter name is the
	''' column name with an "@" prefix, which GetInsertCommand and JoinClause.AddJoinCondition strip
	''' back off to recover the column name.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property CodAmbTr_riscAmbTr() As UAUADODB.Parameter
			Get
				' The 30 is the declared VarChar length of the parameter. Fixed-size types such as
				' SmallInt, TinyInt and DateTime pass 0 instead.
				Return CriaADODBAParameter("@CodAmbTr_riscAmbTr", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property CodTes_riscAmbTr() As UAUADODB.Parameter
			Get
				Return CriaADODBAParameter("@CodTes_riscAmbTr", SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property TipoTabTes_riscAmbTr() As UAUADODB.Parameter
			Get
				Return CriaADODBAParameter("@TipoTabTes_riscAmbTr", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UtilizEPC_riscAmbTr() As UAUADODB.Parameter
			Get
				Return CriaADODBAParameter("@UtilizEPC_riscAmbTr", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_riscAmbTr() As UAUADODB.Parameter
			Get
				Return CriaADODBAParameter("@DataAlt_riscAmbTr", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_riscAmbTr() As UAUADODB.Parameter
			Get
				Return CriaADODBAParameter("@UsrAlt_riscAmbTr", SqlDbType.VarChar, 8)
			End Get
		End Property

	End Class

	''' <summary>
	''' Gives COM clients the column names as instance properties, because ComClass exposes instance
	''' members to COM. .NET code uses the ColumnNames constants below, which carry the same
	''' strings.
	''' </summary>
	<ComClass()> _
	Public Class RiscoAmbTrabColumnNames

		Public ReadOnly Property CodAmbTr_riscAmbTr() As String
			Get
				Return "CodAmbTr_riscAmbTr"
			End Get
		End Property

		Public ReadOnly Property CodTes_riscAmbTr() As String
			Get
				Return "CodTes_riscAmbTr"
			End Get
		End Property

		Public ReadOnly Property TipoTabTes_riscAmbTr() As String
			Get
				Return "TipoTabTes_riscAmbTr"
			End Get
		End Property

		Public ReadOnly Property UtilizEPC_riscAmbTr() As String
			Get
				Return "UtilizEPC_riscAmbTr"
			End Get
		End Property

		Public ReadOnly Property DataAlt_riscAmbTr() As String
			Get
				Return "DataAlt_riscAmbTr"
			End Get
		End Property

		Public ReadOnly Property UsrAlt_riscAmbTr() As String
			Get
				Return "UsrAlt_riscAmbTr"
			End Get
		End Property

	End Class

	''' <summary>
	''' Compile-time column-name constants. The where, aggregate and join tear-offs use them as keys
	''' and as column identifiers.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames

		Public Const CodAmbTr_riscAmbTr As String = "CodAmbTr_riscAmbTr"
		Public Const CodTes_riscAmbTr As String = "CodTes_riscAmbTr"
		Public Const TipoTabTes_riscAmbTr As String = "TipoTabTes_riscAmbTr"
		Public Const UtilizEPC_riscAmbTr As String = "UtilizEPC_riscAmbTr"
		Public Const DataAlt_riscAmbTr As String = "DataAlt_riscAmbTr"
		Public Const UsrAlt_riscAmbTr As String = "UsrAlt_riscAmbTr"

	End Class

	''' <summary>
	''' Holds one Field slot per column. Each typed property passes its slot to GetField together
	''' with the literal column name.
	''' </summary>
	Private Class MyFields

		Public Property CodAmbTr_riscAmbTr As UAUADODB.Field

		Public Property CodTes_riscAmbTr As UAUADODB.Field

		Public Property TipoTabTes_riscAmbTr As UAUADODB.Field

		Public Property UtilizEPC_riscAmbTr As UAUADODB.Field

		Public Property DataAlt_riscAmbTr As UAUADODB.Field

		Public Property UsrAlt_riscAmbTr As UAUADODB.Field

	End Class

	Public Sub New()
		' Every SQL builder in this class reads QuerySource as the table name: LoadAll,
		' LoadByPrimaryKey, the insert and delete commands, and the where tear-offs. Changing it
		' here retargets all of them.
		Me.QuerySource = "RiscoAmbTrab"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub

	''' <summary>
	''' Reads every row of the table. No parameters are needed, so a null parameter list goes to
	''' LoadFromSql.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parameterList As ListDictionary = Nothing

		Dim sql As String = "SELECT * FROM " + Me.QuerySource

		Return MyBase.LoadFromSql(sql, parameterList, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the row or rows matching the three-part key. The parameter list order (CodAmbTr,
	''' CodTes, TipoTabTes) matches GetPrimaryKeyFields.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodAmbTr_riscAmbTr As String, ByVal CodTes_riscAmbTr As String, ByVal TipoTabTes_riscAmbTr As Int16) As Boolean

		Dim parameterList As ListDictionary = New ListDictionary()
		Dim sqlStringPK As String = ""
		parameterList.Add(Parameters.CodAmbTr_riscAmbTr, CodAmbTr_riscAmbTr)
		parameterList.Add(Parameters.CodTes_riscAmbTr, CodTes_riscAmbTr)
		parameterList.Add(Parameters.TipoTabTes_riscAmbTr, TipoTabTes_riscAmbTr)
		' The statement begins with whatever declaration text CriaDeclaracaoParametros produces
		' for the three key parameters, and the SELECT follows after it.
		Dim sql As String = CriaDeclaracaoParametros(parameterList)
		' At this point sqlStringPK is still an empty string, so the text ends with "WHERE ". The
		' key condition is only concatenated on the return line, after GetWherePrimaryKey has
		' filled sqlStringPK.
		sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlStringPK
		sqlStringPK = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql + sqlStringPK, parameterList, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	Dim adb As RiscoAmbTrabColumnNames
	''' <summary>
	''' Creates the COM column-name object once per entity on first call and returns that same
	''' instance afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As RiscoAmbTrabColumnNames
		If adb Is Nothing Then adb = New RiscoAmbTrabColumnNames
		Return adb
	End Function

	''' <summary>
	''' Typed accessor for the current row. GetField resolves the column from the cached slot plus
	''' its name, and GetString or SetString convert the value. The other typed properties follow
	''' the same pattern with their own type helpers.
	''' </summary>
	Public Overridable Property CodAmbTr_riscAmbTr() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodAmbTr_riscAmbTr, "CodAmbTr_riscAmbTr"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodAmbTr_riscAmbTr, "CodAmbTr_riscAmbTr"), Value)
		End Set
	End Property

	Public Overridable Property CodTes_riscAmbTr() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodTes_riscAmbTr, "CodTes_riscAmbTr"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodTes_riscAmbTr, "CodTes_riscAmbTr"), Value)
		End Set
	End Property

	Public Overridable Property TipoTabTes_riscAmbTr() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.TipoTabTes_riscAmbTr, "TipoTabTes_riscAmbTr"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.TipoTabTes_riscAmbTr, "TipoTabTes_riscAmbTr"), Value)
		End Set
	End Property

	Public Overridable Property UtilizEPC_riscAmbTr() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.UtilizEPC_riscAmbTr, "UtilizEPC_riscAmbTr"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.UtilizEPC_riscAmbTr, "UtilizEPC_riscAmbTr"), Value)
		End Set
	End Property

	Public Overridable Property DataAlt_riscAmbTr() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_riscAmbTr, "DataAlt_riscAmbTr"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_riscAmbTr, "DataAlt_riscAmbTr"), Value)
		End Set
	End Property

	Public Overridable Property UsrAlt_riscAmbTr() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_riscAmbTr, "UsrAlt_riscAmbTr"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_riscAmbTr, "UsrAlt_riscAmbTr"), Value)
		End Set
	End Property


	''' <summary>
	''' String-form accessors map SQL NULL to an empty string in both directions. Reading a NULL
	''' column returns "" without calling the typed getter. Assigning "" marks the column NULL
	''' instead of storing an empty value.
	''' </summary>
	Public Overridable Property s_CodAmbTr_riscAmbTr() As String
		Get
			If Me.IsColumnNull("CodAmbTr_riscAmbTr") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodAmbTr_riscAmbTr, "CodAmbTr_riscAmbTr"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("CodAmbTr_riscAmbTr")
			Else
				' A non-empty value passes through SetStringAsString and then the typed property,
				' so it is written the same way as a direct typed assignment.
				Me.CodAmbTr_riscAmbTr = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodTes_riscAmbTr() As String
		Get
			If Me.IsColumnNull("CodTes_riscAmbTr") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodTes_riscAmbTr, "CodTes_riscAmbTr"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("CodTes_riscAmbTr")
			Else
				Me.CodTes_riscAmbTr = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoTabTes_riscAmbTr() As String
		Get
			If Me.IsColumnNull("TipoTabTes_riscAmbTr") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.TipoTabTes_riscAmbTr, "TipoTabTes_riscAmbTr"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("TipoTabTes_riscAmbTr")
			Else
				' Example: assigning "3" converts through SetShortAsString and stores the Short 3
				' via the typed setter, while assigning "" sets TipoTabTes_riscAmbTr to NULL.
				Me.TipoTabTes_riscAmbTr = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UtilizEPC_riscAmbTr() As String
		Get
			If Me.IsColumnNull("UtilizEPC_riscAmbTr") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.UtilizEPC_riscAmbTr, "UtilizEPC_riscAmbTr"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("UtilizEPC_riscAmbTr")
			Else
				Me.UtilizEPC_riscAmbTr = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAlt_riscAmbTr() As String
		Get
			If Me.IsColumnNull("DataAlt_riscAmbTr") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_riscAmbTr, "DataAlt_riscAmbTr"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("DataAlt_riscAmbTr")
			Else
				' Date text is converted by SetDateTimeAsString before the typed setter runs, so
				' the text must be in a form that helper accepts.
				Me.DataAlt_riscAmbTr = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_riscAmbTr() As String
		Get
			If Me.IsColumnNull("UsrAlt_riscAmbTr") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_riscAmbTr, "UsrAlt_riscAmbTr"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("UsrAlt_riscAmbTr")
			Else
				Me.UsrAlt_riscAmbTr = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Created lazily and shared. Every access to Where on this entity returns the same
	''' WhereClause, so conditions accumulate on one query until WhereClauseReset runs.
	''' </summary>
	Dim _whereClause As WhereClause = Nothing
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	Dim _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Lazily created in the same way as Where. One AggregateClause per entity collects aggregate
	''' parameters on the base Query.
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
	''' Builds a positional INSERT covering all six columns. Each parameter name, minus its "@",
	''' becomes a bracketed column, paired with one "?" placeholder. Values bind by position, so
	''' CreateParameters decides the column order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim ColNames As StringBuilder = New StringBuilder()
		Dim ColValues As StringBuilder = New StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		For Each CurrentParam As UAUADODB.Parameter In cmd.Parameters
			ColNames.Append("[")
			ColNames.Append(CurrentParam.Name.Replace("@", ""))
			ColNames.Append("],")
			ColValues.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each list. With six parameters
		' this gives "[CodAmbTr_riscAmbTr],...,[UsrAlt_riscAmbTr]" and "?,?,?,?,?,?". The
		' arithmetic depends on CreateParameters appending at least one parameter.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
			Me.QuerySource, _
			ColNames.ToString(0, ColNames.Length - 1), _
			ColValues.ToString(0, ColValues.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' The UPDATE uses the same six parameters as the insert. GetSQLUpdate builds the statement
	''' text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd

	End Function

	''' <summary>
	''' The delete command carries only the three key parameters, in the same order as
	''' GetPrimaryKeyFields. The DELETE text follows the declaration prefix from
	''' CriaDeclaracaoParametros, and the WHERE condition comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim sqlDeclaration As StringBuilder = New StringBuilder
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.CodAmbTr_riscAmbTr)
		cmd.Parameters.Append(Parameters.CodTes_riscAmbTr)
		cmd.Parameters.Append(Parameters.TipoTabTes_riscAmbTr)
		cmd.CommandText = CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
		Return cmd

	End Function

	''' <summary>
	''' Sets the one column order shared by the insert and update commands. Reordering these lines
	''' changes both the INSERT column list and the positional binding of values.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.CodAmbTr_riscAmbTr)
		cmd.Parameters.Append(Parameters.CodTes_riscAmbTr)
		cmd.Parameters.Append(Parameters.TipoTabTes_riscAmbTr)
		cmd.Parameters.Append(Parameters.UtilizEPC_riscAmbTr)
		cmd.Parameters.Append(Parameters.DataAlt_riscAmbTr)
		cmd.Parameters.Append(Parameters.UsrAlt_riscAmbTr)

	End Sub

	''' <summary>
	''' Names the key columns for the base class. They must match the parameters used in
	''' LoadByPrimaryKey and GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Return New String() {"CodAmbTr_riscAmbTr", "CodTes_riscAmbTr", "TipoTabTes_riscAmbTr"}

	End Function

	''' <summary>
	''' Positions the cursor by stepping forward from the first row. With RowCount 5, Index 2
	''' does Rewind and two MoveNext calls, landing on the third row. Index 5 or more does four
	''' MoveNext calls and ends on the last row. Index 0 or below stays on the first row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' Index values that reach or pass RowCount clamp to the last row, by rewinding and
		' stepping RowCount - 1 times.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For I As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For I As Integer = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If

	End Sub
	Dim _joins As JoinsProxy = Nothing
	''' <summary>
	''' On first access, creates the join list and attaches it to the query through SetJoins. Later
	''' accesses reuse that list, so registration happens only once per entity.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	''' <summary>
	''' Runs the not-null check before every write path (AddNew, Insert, Alter). Exceptions are
	''' rethrown with a bare Throw, which keeps the original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objRiscoAmbTrabInfo As RiscoAmbTrabInfo)
		Try

			ValidaDadosNotNull(objRiscoAmbTrabInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal CodAmbTr_riscAmbTr As String, ByVal CodTes_riscAmbTr As String, ByVal TipoTabTes_riscAmbTr As Int16)
		Try
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Collects every missing required column into one comma-separated list instead of stopping at
	''' the first gap. Example: with CodTes_riscAmbTr and UsrAlt_riscAmbTr both Nothing, the list is
	''' "CodTes_riscAmbTr,UsrAlt_riscAmbTr,", including the trailing comma, and is passed to
	''' ExceptionValoresInvalidos. TipoTabTes_riscAmbTr and UtilizEPC_riscAmbTr are not checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objRiscoAmbTrabInfo As RiscoAmbTrabInfo)
		Dim notNull_Column As String = ""

		Try
			'Verifica se é NULO
			If (objRiscoAmbTrabInfo.CodAmbTr_riscAmbTr Is Nothing) Then
				notNull_Column += "CodAmbTr_riscAmbTr" & ","
			End If
			'Verifica se é NULO
			If (objRiscoAmbTrabInfo.CodTes_riscAmbTr Is Nothing) Then
				notNull_Column += "CodTes_riscAmbTr" & ","
			End If
			'Verifica se é NULO
			If (objRiscoAmbTrabInfo.DataAlt_riscAmbTr = CDate("#12:00:00 AM#")) Then
				notNull_Column += "DataAlt_riscAmbTr" & ","
			End If
			'Verifica se é NULO
			If (objRiscoAmbTrabInfo.UsrAlt_riscAmbTr Is Nothing) Then
				notNull_Column += "UsrAlt_riscAmbTr" & ","
			End If

			If notNull_Column <> "" Then
				Throw New ExceptionValoresInvalidos("", notNull_Column)
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' Works like an upsert on the loaded recordset. When rows are loaded it first searches for the
	''' key. A new row is added only if the search leaves DefaultView at EOF; otherwise the matching
	''' row is overwritten. With no rows loaded it always adds.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objRiscoAmbTrabInfo As RiscoAmbTrabInfo)
		Try

			ValidaDados(objRiscoAmbTrabInfo)
			If (Not MyBase.RowCount = 0) Then
				MyBase.FindByPrimaryKey(objRiscoAmbTrabInfo)

				If CType(MyBase.DefaultView, UAUADODB.RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' All six columns are copied onto the current row, whether that row is new or was
			' found. Nothing is written to the database here.
			CodAmbTr_riscAmbTr = objRiscoAmbTrabInfo.CodAmbTr_riscAmbTr
			CodTes_riscAmbTr = objRiscoAmbTrabInfo.CodTes_riscAmbTr
			TipoTabTes_riscAmbTr = objRiscoAmbTrabInfo.TipoTabTes_riscAmbTr
			UtilizEPC_riscAmbTr = objRiscoAmbTrabInfo.UtilizEPC_riscAmbTr
			DataAlt_riscAmbTr = objRiscoAmbTrabInfo.DataAlt_riscAmbTr
			UsrAlt_riscAmbTr = objRiscoAmbTrabInfo.UsrAlt_riscAmbTr

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates the info object, then leaves the actual insert to the base class.
	''' </summary>
	Public Sub Insert(ByVal objRiscoAmbTrabInfo As RiscoAmbTrabInfo)
		Try

			ValidaDados(objRiscoAmbTrabInfo)
			MyBase.Insert(objRiscoAmbTrabInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates the info object, then leaves the update to the base class. It uses the same
	''' required-column rules as Insert.
	''' </summary>
	Public Sub Alter(ByVal objRiscoAmbTrabInfo As RiscoAmbTrabInfo)
		Try

			ValidaDados(objRiscoAmbTrabInfo)
			MyBase.Alter(objRiscoAmbTrabInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Convenience overload that wraps the three key values in a new info object and calls the
	''' object overload. The non-key fields keep their default values.
	''' </summary>
	Public Sub Delete(ByVal CodAmbTr_riscAmbTr As String, ByVal CodTes_riscAmbTr As String, ByVal TipoTabTes_riscAmbTr As Int16)
		Try

			ValidaDELETE(CodAmbTr_riscAmbTr, CodTes_riscAmbTr, TipoTabTes_riscAmbTr)
			Dim objRiscoAmbTrabInfo As RiscoAmbTrabInfo = New RiscoAmbTrabInfo()
			objRiscoAmbTrabInfo.CodAmbTr_riscAmbTr = CodAmbTr_riscAmbTr
			objRiscoAmbTrabInfo.CodTes_riscAmbTr = CodTes_riscAmbTr
			objRiscoAmbTrabInfo.TipoTabTes_riscAmbTr = TipoTabTes_riscAmbTr
			Delete(objRiscoAmbTrabInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' Removes the record through the base class. If rows are loaded, it also deletes the matching
	''' row from the in-memory recordset so the loaded data reflects the removal.
	''' </summary>
	Public Sub Delete(ByVal objRiscoAmbTrabInfo As RiscoAmbTrabInfo)

		Dim RiscoAmbTrab As RiscoAmbTrab = New RiscoAmbTrab

		Try

			ValidaDELETE(objRiscoAmbTrabInfo.CodAmbTr_riscAmbTr, objRiscoAmbTrabInfo.CodTes_riscAmbTr, objRiscoAmbTrabInfo.TipoTabTes_riscAmbTr)
			MyBase.Delete(objRiscoAmbTrabInfo)

			If MyBase.RowCount <> 0 Then
				' The position and filter are saved before FindByPrimaryKey moves the cursor, and
				' restored afterwards. Without this, the caller's current row and filter would
				' change.
				MyBase.ArmazenarPosicaoEFiltro()

				' The filter object is a fresh copy that carries only the three key fields.
				Dim objRiscoAmbTrabInfoFilter As RiscoAmbTrabInfo = New RiscoAmbTrabInfo()
				objRiscoAmbTrabInfoFilter.CodAmbTr_riscAmbTr = objRiscoAmbTrabInfo.CodAmbTr_riscAmbTr
				objRiscoAmbTrabInfoFilter.CodTes_riscAmbTr = objRiscoAmbTrabInfo.CodTes_riscAmbTr
				objRiscoAmbTrabInfoFilter.TipoTabTes_riscAmbTr = objRiscoAmbTrabInfo.TipoTabTes_riscAmbTr
				MyBase.FindByPrimaryKey(objRiscoAmbTrabInfoFilter)

				If Not CType(MyBase.DefaultView, UAUADODB.RecordsetClass).EOF Then
					' Only the current row is deleted from the recordset, and AcceptChanges
					' commits that single change. If no loaded row matches, both steps are
					' skipped.
					CType(MyBase.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If

				MyBase.RestaurarPosicaoFiltro()

			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the six column values of the current row into a new info object, giving the reverse
	''' of AddNew(info).
	''' </summary>
	Public Function GetInfoData() As RiscoAmbTrabInfo
		Dim objRiscoAmbTrabInfo As RiscoAmbTrabInfo = New RiscoAmbTrabInfo()
		' When the recordset has no current row, so that BOF or EOF is set, the returned
		' object keeps its default values.
		If CType(MyBase.DefaultView, UAUADODB.RecordsetClass).EOF = False AndAlso CType(MyBase.DefaultView, UAUADODB.RecordsetClass).BOF = False Then
			objRiscoAmbTrabInfo.CodAmbTr_riscAmbTr = Me.CodAmbTr_riscAmbTr
			objRiscoAmbTrabInfo.CodTes_riscAmbTr = Me.CodTes_riscAmbTr
			objRiscoAmbTrabInfo.TipoTabTes_riscAmbTr = Me.TipoTabTes_riscAmbTr
			objRiscoAmbTrabInfo.UtilizEPC_riscAmbTr = Me.UtilizEPC_riscAmbTr
			objRiscoAmbTrabInfo.DataAlt_riscAmbTr = Me.DataAlt_riscAmbTr
			objRiscoAmbTrabInfo.UsrAlt_riscAmbTr = Me.UsrAlt_riscAmbTr
		End If
		Return objRiscoAmbTrabInfo
	End Function

	''' <summary>
	''' This is initialized during construction, before any column property can run, so the typed
	''' properties' GetField calls always receive their slots.
	''' </summary>
	Private fields As New MyFields()

	''' <summary>
	''' Exposes one property per column that adds an equality condition on that column to the
	''' entity's query. The condition is registered through TearOff and then cached, so repeated
	''' reads of the same property add it only once.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		Private _entity As BusinessEntity

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Private _CodAmbTr_riscAmbTr_W As WhereParameter = Nothing
		Public ReadOnly Property CodAmbTr_riscAmbTr() As WhereParameter
			Get
				If _CodAmbTr_riscAmbTr_W Is Nothing Then
					' TearOff creates and registers a new WhereParameter. Caching the result here
					' keeps later reads of this property from adding a duplicate condition.
					_CodAmbTr_riscAmbTr_W = TearOff.CodAmbTr_riscAmbTr
				End If
				Return _CodAmbTr_riscAmbTr_W
			End Get
		End Property
		Private _CodTes_riscAmbTr_W As WhereParameter = Nothing
		Public ReadOnly Property CodTes_riscAmbTr() As WhereParameter
			Get
				If _CodTes_riscAmbTr_W Is Nothing Then
					_CodTes_riscAmbTr_W = TearOff.CodTes_riscAmbTr
				End If
				Return _CodTes_riscAmbTr_W
			End Get
		End Property
		Private _TipoTabTes_riscAmbTr_W As WhereParameter = Nothing
		Public ReadOnly Property TipoTabTes_riscAmbTr() As WhereParameter
			Get
				If _TipoTabTes_riscAmbTr_W Is Nothing Then
					_TipoTabTes_riscAmbTr_W = TearOff.TipoTabTes_riscAmbTr
				End If
				Return _TipoTabTes_riscAmbTr_W
			End Get
		End Property
		Private _UtilizEPC_riscAmbTr_W As WhereParameter = Nothing
		Public ReadOnly Property UtilizEPC_riscAmbTr() As WhereParameter
			Get
				If _UtilizEPC_riscAmbTr_W Is Nothing Then
					_UtilizEPC_riscAmbTr_W = TearOff.UtilizEPC_riscAmbTr
				End If
				Return _UtilizEPC_riscAmbTr_W
			End Get
		End Property
		Private _DataAlt_riscAmbTr_W As WhereParameter = Nothing
		Public ReadOnly Property DataAlt_riscAmbTr() As WhereParameter
			Get
				If _DataAlt_riscAmbTr_W Is Nothing Then
					_DataAlt_riscAmbTr_W = TearOff.DataAlt_riscAmbTr
				End If
				Return _DataAlt_riscAmbTr_W
			End Get
		End Property
		Private _UsrAlt_riscAmbTr_W As WhereParameter = Nothing
		Public ReadOnly Property UsrAlt_riscAmbTr() As WhereParameter
			Get
				If _UsrAlt_riscAmbTr_W Is Nothing Then
					_UsrAlt_riscAmbTr_W = TearOff.UsrAlt_riscAmbTr
				End If
				Return _UsrAlt_riscAmbTr_W
			End Get
		End Property

		Dim _tearOff As TearOffWhereParameter
		''' <summary>
		''' Created once per WhereClause. Unlike the cached column properties above, each read of a
		''' TearOff column property registers a further condition.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Clears the per-column cache and flushes the query's where parameters. Both steps are
		''' needed: clearing only the cache would leave old conditions on the query, and flushing
		''' only the query would leave cached objects that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

			_CodAmbTr_riscAmbTr_W = Nothing
			_CodTes_riscAmbTr_W = Nothing
			_TipoTabTes_riscAmbTr_W = Nothing
			_UtilizEPC_riscAmbTr_W = Nothing
			_DataAlt_riscAmbTr_W = Nothing
			_UsrAlt_riscAmbTr_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' Each property builds a WhereParameter that defaults to the Equal operand and registers
		''' it under the entity's QuerySource. Example: reading CodTes_riscAmbTr twice here adds two
		''' separate conditions on that column.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property CodAmbTr_riscAmbTr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodAmbTr_riscAmbTr, Parameters.CodAmbTr_riscAmbTr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodTes_riscAmbTr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTes_riscAmbTr, Parameters.CodTes_riscAmbTr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoTabTes_riscAmbTr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoTabTes_riscAmbTr, Parameters.TipoTabTes_riscAmbTr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UtilizEPC_riscAmbTr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UtilizEPC_riscAmbTr, Parameters.UtilizEPC_riscAmbTr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_riscAmbTr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_riscAmbTr, Parameters.DataAlt_riscAmbTr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_riscAmbTr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_riscAmbTr, Parameters.UsrAlt_riscAmbTr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause as WhereClause
		End Class
	End Class


	''' <summary>
	''' Aggregate counterpart of WhereClause. Each column property lazily creates one
	''' AggregateParameter through TearOff and caches it, and AggregateClauseReset clears those
	''' caches and flushes them from the query.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

		Private _CodAmbTr_riscAmbTr_W As AggregateParameter = Nothing
		Private _CodTes_riscAmbTr_W As AggregateParameter = Nothing
		Private _TipoTabTes_riscAmbTr_W As AggregateParameter = Nothing
		Private _UtilizEPC_riscAmbTr_W As AggregateParameter = Nothing
		Private _DataAlt_riscAmbTr_W As AggregateParameter = Nothing
		Private _UsrAlt_riscAmbTr_W As AggregateParameter = Nothing
		Private _entity As BusinessEntity

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property CodAmbTr_riscAmbTr() As AggregateParameter
			Get
				If _CodAmbTr_riscAmbTr_W Is Nothing Then
					' The first read registers the aggregate on the query, and later reads return
					' the cached instance without registering again.
					_CodAmbTr_riscAmbTr_W = TearOff.CodAmbTr_riscAmbTr
				End If
				Return _CodAmbTr_riscAmbTr_W
			End Get
		End Property

		Public ReadOnly Property CodTes_riscAmbTr() As AggregateParameter
			Get
				If _CodTes_riscAmbTr_W Is Nothing Then
					_CodTes_riscAmbTr_W = TearOff.CodTes_riscAmbTr
				End If
				Return _CodTes_riscAmbTr_W
			End Get
		End Property

		Public ReadOnly Property TipoTabTes_riscAmbTr() As AggregateParameter
			Get
				If _TipoTabTes_riscAmbTr_W Is Nothing Then
					_TipoTabTes_riscAmbTr_W = TearOff.TipoTabTes_riscAmbTr
				End If
				Return _TipoTabTes_riscAmbTr_W
			End Get
		End Property

		Public ReadOnly Property UtilizEPC_riscAmbTr() As AggregateParameter
			Get
				If _UtilizEPC_riscAmbTr_W Is Nothing Then
					_UtilizEPC_riscAmbTr_W = TearOff.UtilizEPC_riscAmbTr
				End If
				Return _UtilizEPC_riscAmbTr_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_riscAmbTr() As AggregateParameter
			Get
				If _DataAlt_riscAmbTr_W Is Nothing Then
					_DataAlt_riscAmbTr_W = TearOff.DataAlt_riscAmbTr
				End If
				Return _DataAlt_riscAmbTr_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_riscAmbTr() As AggregateParameter
			Get
				If _UsrAlt_riscAmbTr_W Is Nothing Then
					_UsrAlt_riscAmbTr_W = TearOff.UsrAlt_riscAmbTr
				End If
				Return _UsrAlt_riscAmbTr_W
			End Get
		End Property

		Dim _tearOff As TearOffAggregateParameter
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Clears the per-column cache and flushes the aggregate parameters from the query, so the
		''' next column access registers afresh.
		''' </summary>
		Public Sub AggregateClauseReset()

		_CodAmbTr_riscAmbTr_W = Nothing
		_CodTes_riscAmbTr_W = Nothing
		_TipoTabTes_riscAmbTr_W = Nothing
		_UtilizEPC_riscAmbTr_W = Nothing
		_DataAlt_riscAmbTr_W = Nothing
		_UsrAlt_riscAmbTr_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Each property creates and registers a new AggregateParameter. Unlike the where tear-off,
		''' it passes no table name to the query.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property CodAmbTr_riscAmbTr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodAmbTr_riscAmbTr, Parameters.CodAmbTr_riscAmbTr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodTes_riscAmbTr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodTes_riscAmbTr, Parameters.CodTes_riscAmbTr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoTabTes_riscAmbTr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoTabTes_riscAmbTr, Parameters.TipoTabTes_riscAmbTr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UtilizEPC_riscAmbTr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UtilizEPC_riscAmbTr, Parameters.UtilizEPC_riscAmbTr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_riscAmbTr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_riscAmbTr, Parameters.DataAlt_riscAmbTr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_riscAmbTr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_riscAmbTr, Parameters.UsrAlt_riscAmbTr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
	
	End Class

	''' <summary>
	''' Wraps one JoinParameter and exposes per-column join conditions. Column properties are cached
	''' per JoinClause instance. Because JoinsProxy returns a new wrapper on every lookup, the
	''' TearOff's lookup by column name is what prevents duplicate conditions across wrappers.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = Jparameter
		End Sub
		
		Public ReadOnly Property CodAmbTr_riscAmbTr() As JoinCondition
			Get
				If _CodAmbTr_riscAmbTr_J Is Nothing Then
					_CodAmbTr_riscAmbTr_J = TearOff.CodAmbTr_riscAmbTr
				End If
				Return _CodAmbTr_riscAmbTr_J
			End Get
		End Property
		Public ReadOnly Property CodTes_riscAmbTr() As JoinCondition
			Get
				If _CodTes_riscAmbTr_J Is Nothing Then
					_CodTes_riscAmbTr_J = TearOff.CodTes_riscAmbTr
				End If
				Return _CodTes_riscAmbTr_J
			End Get
		End Property
		Public ReadOnly Property TipoTabTes_riscAmbTr() As JoinCondition
			Get
				If _TipoTabTes_riscAmbTr_J Is Nothing Then
					_TipoTabTes_riscAmbTr_J = TearOff.TipoTabTes_riscAmbTr
				End If
				Return _TipoTabTes_riscAmbTr_J
			End Get
		End Property
		Public ReadOnly Property UtilizEPC_riscAmbTr() As JoinCondition
			Get
				If _UtilizEPC_riscAmbTr_J Is Nothing Then
					_UtilizEPC_riscAmbTr_J = TearOff.UtilizEPC_riscAmbTr
				End If
				Return _UtilizEPC_riscAmbTr_J
			End Get
		End Property
		Public ReadOnly Property DataAlt_riscAmbTr() As JoinCondition
			Get
				If _DataAlt_riscAmbTr_J Is Nothing Then
					_DataAlt_riscAmbTr_J = TearOff.DataAlt_riscAmbTr
				End If
				Return _DataAlt_riscAmbTr_J
			End Get
		End Property
		Public ReadOnly Property UsrAlt_riscAmbTr() As JoinCondition
			Get
				If _UsrAlt_riscAmbTr_J Is Nothing Then
					_UsrAlt_riscAmbTr_J = TearOff.UsrAlt_riscAmbTr
				End If
				Return _UsrAlt_riscAmbTr_J
			End Get
		End Property

		''' <summary>
		''' Forwards to the wrapped JoinParameter, which records the column as a result column from
		''' the joined table.
		''' </summary>
		Public Sub AddResultColumn(byVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Clears both the JoinParameter's conditions and this wrapper's caches. If the caches were
		''' not cleared, the column properties would keep returning conditions that are no longer in
		''' the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._CodAmbTr_riscAmbTr_J = Nothing
			Me._CodTes_riscAmbTr_J = Nothing
			Me._TipoTabTes_riscAmbTr_J = Nothing
			Me._UtilizEPC_riscAmbTr_J = Nothing
			Me._DataAlt_riscAmbTr_J = Nothing
			Me._UsrAlt_riscAmbTr_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim JoinColumnName As String
			Dim CurrentJoinCondition As Talledex.UAU.DAL.JoinCondition

			If FromJoinClause Is Nothing Then
				JoinColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				JoinColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			If Not Me._joinparameter.JoinConditions.ContainsKey(JoinColumnName) Then

				' New conditions are created with an empty third argument and a null final table
				' argument, unlike the tear-off conditions, which pass "RiscoAmbTrab".
				CurrentJoinCondition = New Talledex.UAU.DAL.JoinCondition(JoinColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(CurrentJoinCondition)
			Else
				CurrentJoinCondition = Me._joinparameter.JoinConditions.Item(JoinColumnName)
			End If

			Return CurrentJoinCondition

		End Function

		dim _CodAmbTr_riscAmbTr_J As JoinCondition = Nothing
		dim _CodTes_riscAmbTr_J As JoinCondition = Nothing
		dim _TipoTabTes_riscAmbTr_J As JoinCondition = Nothing
		dim _UtilizEPC_riscAmbTr_J As JoinCondition = Nothing
		dim _DataAlt_riscAmbTr_J As JoinCondition = Nothing
		dim _UsrAlt_riscAmbTr_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter

		Dim _tearOff As TearOffJoinParameter
		''' <summary>
		''' Created once per JoinClause over the same JoinParameter, so its conditions go into the
		''' shared JoinConditions dictionary.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter

			Get
				If _tearOff is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get

		End Property

		''' <summary>
		''' Each property looks up its condition in the JoinParameter by the unqualified column
		''' name. It creates and adds the condition, with the Equal operand and table
		''' "RiscoAmbTrab", only if the name is absent, so repeated reads return the same stored
		''' condition.
		''' </summary>
		<ComVisible(false)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property CodAmbTr_riscAmbTr() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodAmbTr_riscAmbTr) Then
						where = Me._clause.JoinConditions(ColumnNames.CodAmbTr_riscAmbTr)
					Else
						where = New JoinCondition(ColumnNames.CodAmbTr_riscAmbTr, Parameters.CodAmbTr_riscAmbTr, "", WhereParameter.Operand.Equal, False, Nothing, "RiscoAmbTrab")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property CodTes_riscAmbTr() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodTes_riscAmbTr) Then
						where = Me._clause.JoinConditions(ColumnNames.CodTes_riscAmbTr)
					Else
						where = New JoinCondition(ColumnNames.CodTes_riscAmbTr, Parameters.CodTes_riscAmbTr, "", WhereParameter.Operand.Equal, False, Nothing, "RiscoAmbTrab")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property TipoTabTes_riscAmbTr() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoTabTes_riscAmbTr) Then
						where = Me._clause.JoinConditions(ColumnNames.TipoTabTes_riscAmbTr)
					Else
						where = New JoinCondition(ColumnNames.TipoTabTes_riscAmbTr, Parameters.TipoTabTes_riscAmbTr, "", WhereParameter.Operand.Equal, False, Nothing, "RiscoAmbTrab")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property UtilizEPC_riscAmbTr() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UtilizEPC_riscAmbTr) Then
						where = Me._clause.JoinConditions(ColumnNames.UtilizEPC_riscAmbTr)
					Else
						where = New JoinCondition(ColumnNames.UtilizEPC_riscAmbTr, Parameters.UtilizEPC_riscAmbTr, "", WhereParameter.Operand.Equal, False, Nothing, "RiscoAmbTrab")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_riscAmbTr() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_riscAmbTr) Then
						where = Me._clause.JoinConditions(ColumnNames.DataAlt_riscAmbTr)
					Else
						where = New JoinCondition(ColumnNames.DataAlt_riscAmbTr, Parameters.DataAlt_riscAmbTr, "", WhereParameter.Operand.Equal, False, Nothing, "RiscoAmbTrab")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_riscAmbTr() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_riscAmbTr) Then
						where = Me._clause.JoinConditions(ColumnNames.UsrAlt_riscAmbTr)
					Else
						where = New JoinCondition(ColumnNames.UsrAlt_riscAmbTr, Parameters.UsrAlt_riscAmbTr, "", WhereParameter.Operand.Equal, False, Nothing, "RiscoAmbTrab")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			Private _clause As JoinParameter
		End Class

	End Class

	''' <summary>
	''' Alias-indexed view over the registered joins.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get

				' An unknown alias yields Nothing rather than an error. A known alias returns a
				' new JoinClause wrapper over the stored JoinParameter on each access.
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If

			End Get
		End Property

	End Class

End Class
