' Maps the ObraSuprimentos table, keyed by Empresa_obrSup and Obra_obrSup, onto a recordset-backed
' entity. It loads rows with generated SELECT text, exposes five typed columns plus string forms
' that treat an empty string as NULL, and builds the INSERT, UPDATE and DELETE commands the base
' class runs. Column access flows from the ColumnNames constants and the MyFields references into
' the base getters and setters. Every command draws its parameter objects from the nested
' Parameters class, so names, types and sizes are defined in one place. The Info methods validate
' an ObraSuprimentosInfo, hand it to the base and keep the loaded recordset in step, while the
' Where, Aggregate and Joins properties lazily create builders that register conditions on the
' base Query.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


Public MustInherit Class _ObraSuprimentos
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one field reference per column; each typed property passes the matching one to
	''' GetField together with its column name.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' Where, Aggregate and Joins start as Nothing and are built on first read, so an entity that
	''' never filters or joins creates none of them.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Created on the first call of ColumnNamesCOM and reused afterwards.
	''' </summary>
	Private _columnNamesCOM As ObraSuprimentosColumnNames

	''' <summary>
	''' Sets the query source once; LoadAll, LoadByPrimaryKey, the three command builders and every
	''' where registration read it as the table name.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "ObraSuprimentos"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Reads every row of the table with plain text and no parameters, passing Nothing as the
	''' parameter list. Unlike the other statements, the table name is not bracketed here.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim params As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the row matching the composite key. The text is the parameter declarations produced
	''' from params, then the SELECT, then the key predicate returned by GetWherePrimaryKey.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_obrSup As Short, ByVal Obra_obrSup As String) As Boolean
		Dim params As ListDictionary = New ListDictionary()
		Dim where As String = ""
		params.Add(Parameters.Empresa_obrSup, Empresa_obrSup)
		params.Add(Parameters.Obra_obrSup, Obra_obrSup)
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
		' At this point where is still empty, so this line ends the text at WHERE; the predicate
		' is appended only in the return below, after GetWherePrimaryKey has filled where.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where
		where = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql & where, params, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Returns a single lazily created instance of the COM class, so COM callers can read the names
	''' that the ComVisible(False) ColumnNames constants hide from them.
	''' </summary>
	Public Function ColumnNamesCOM() As ObraSuprimentosColumnNames
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New ObraSuprimentosColumnNames()
		End If
		Return _columnNamesCOM
	End Function

#Region "Properties"

	''' <summary>
	''' Each typed accessor resolves its field through GetField with the stored field reference and
	''' the column name, then converts through the base typed getter or setter. The other four
	''' columns follow the same pattern.
	''' </summary>
	Public Overridable Property ObsOCForn_obrSup() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObsOCForn_obrSup, ColumnNames.ObsOCForn_obrSup))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObsOCForn_obrSup, ColumnNames.ObsOCForn_obrSup), Value)
		End Set
	End Property

	''' <summary>
	''' First of the two key columns; it maps to a SmallInt parameter and is not among the columns
	''' ValidaDadosNotNull checks.
	''' </summary>
	Public Overridable Property Empresa_obrSup() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_obrSup, ColumnNames.Empresa_obrSup))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_obrSup, ColumnNames.Empresa_obrSup), Value)
		End Set
	End Property

	''' <summary>
	''' Second key column; its parameter is VarChar of size 5, and it is the only column
	''' ValidaDadosNotNull rejects when Nothing.
	''' </summary>
	Public Overridable Property Obra_obrSup() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_obrSup, ColumnNames.Obra_obrSup))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_obrSup, ColumnNames.Obra_obrSup), Value)
		End Set
	End Property

	''' <summary>
	''' Stored through a Bit parameter and read and written here as Boolean.
	''' </summary>
	Public Overridable Property RecalculaDataEnt_obrSup() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.RecalculaDataEnt_obrSup, ColumnNames.RecalculaDataEnt_obrSup))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.RecalculaDataEnt_obrSup, ColumnNames.RecalculaDataEnt_obrSup), Value)
		End Set
	End Property

	Public Overridable Property HabilitarFollowUP_obrSup() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.HabilitarFollowUP_obrSup, ColumnNames.HabilitarFollowUP_obrSup))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.HabilitarFollowUP_obrSup, ColumnNames.HabilitarFollowUP_obrSup), Value)
		End Set
	End Property

#End Region

#Region "String Properties"

	''' <summary>
	''' A NULL column reads as String.Empty, and assigning String.Empty stores NULL rather than
	''' empty text. Any other value goes through SetStringAsString and then the typed property, so
	''' both paths share the same field resolution.
	''' </summary>
	Public Overridable Property s_ObsOCForn_obrSup() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ObsOCForn_obrSup) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ObsOCForn_obrSup, ColumnNames.ObsOCForn_obrSup))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ObsOCForn_obrSup)
			Else
				Me.ObsOCForn_obrSup = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For example, assigning "12" converts through SetShortAsString and stores 12 via
	''' Empresa_obrSup, while assigning "" marks the key column NULL.
	''' </summary>
	Public Overridable Property s_Empresa_obrSup() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_obrSup) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_obrSup, ColumnNames.Empresa_obrSup))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_obrSup)
			Else
				Me.Empresa_obrSup = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_obrSup() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Obra_obrSup) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_obrSup, ColumnNames.Obra_obrSup))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Obra_obrSup)
			Else
				Me.Obra_obrSup = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The Boolean columns follow the same rule; any non-empty text is converted by
	''' SetBooleanAsString, so the spellings it accepts are whatever that base method allows.
	''' </summary>
	Public Overridable Property s_RecalculaDataEnt_obrSup() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.RecalculaDataEnt_obrSup) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.RecalculaDataEnt_obrSup, ColumnNames.RecalculaDataEnt_obrSup))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.RecalculaDataEnt_obrSup)
			Else
				Me.RecalculaDataEnt_obrSup = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_HabilitarFollowUP_obrSup() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.HabilitarFollowUP_obrSup) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.HabilitarFollowUP_obrSup, ColumnNames.HabilitarFollowUP_obrSup))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.HabilitarFollowUP_obrSup)
			Else
				Me.HabilitarFollowUP_obrSup = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

#End Region

	''' <summary>
	''' Lazily created filter builder bound to this entity; repeated reads return the same instance,
	''' so its stored per-column parameters survive between calls.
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
	''' Same lazy single instance as Where, for aggregate parameters.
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
	''' Builds a positional INSERT over every column. CreateParameters appends the five parameters,
	''' each name without its @ becomes a bracketed column, and each adds one ? placeholder. For
	''' these five columns the result is
	''' ([ObsOCForn_obrSup],[Empresa_obrSup],[Obra_obrSup],[RecalculaDataEnt_obrSup],[HabilitarFollowUP_obrSup])
	''' VALUES (?,?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim columns As New StringBuilder()
		Dim values As New StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		For Each param As UAUADODB.Parameter In cmd.Parameters
			columns.Append("[")
			columns.Append(param.Name.Replace("@", ""))
			columns.Append("],")
			values.Append("?,")
		Next
		' ToString(0, Length - 1) drops the trailing comma left by the loop. Placeholders are
		' matched by position, so the column order must follow the parameter order.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))
		Return cmd
	End Function

	''' <summary>
	''' The base builds the update text from the same five parameters, so a column added to
	''' CreateParameters reaches both INSERT and UPDATE.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Deletes by key only. Just the two key parameters are appended, followed by their declaration
	''' prefix and a DELETE with the base key predicate, mirroring LoadByPrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Empresa_obrSup)
		cmd.Parameters.Append(Parameters.Obra_obrSup)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' Single list of persisted columns shared by insert and update; its order sets both the INSERT
	''' column order and the parameter order.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.ObsOCForn_obrSup)
		cmd.Parameters.Append(Parameters.Empresa_obrSup)
		cmd.Parameters.Append(Parameters.Obra_obrSup)
		cmd.Parameters.Append(Parameters.RecalculaDataEnt_obrSup)
		cmd.Parameters.Append(Parameters.HabilitarFollowUP_obrSup)
	End Sub

	''' <summary>
	''' These are the same names as the key ColumnNames constants and the parameter names used in
	''' LoadByPrimaryKey and GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Empresa_obrSup", "Obra_obrSup"}
	End Function

	''' <summary>
	''' Positions the cursor by stepping from the first row. An index of 0 or less stays on the
	''' first row. An index of 3 calls MoveNext three times and lands on the fourth row. An index of
	''' RowCount or more steps RowCount - 1 times, to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		' With no rows loaded, any Index of 0 or more lands here; the loop from 0 to -2 does not
		' run, so only Rewind happens.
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
	''' Created on first read and handed to Query.SetJoins only then, so the base query and callers
	''' share this one list.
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

#Region "Validation"

	''' <summary>
	''' Validation entry point used by AddNew, Insert and Alter. The catch rethrows with a bare
	''' Throw, which keeps the original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objObraSuprimentosInfo As ObraSuprimentosInfo)
		Try
			ValidaDadosNotNull(objObraSuprimentosInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Empresa_obrSup As Short, ByVal Obra_obrSup As String)
	End Sub

	''' <summary>
	''' Collects the names of required columns that are Nothing into a comma-terminated list such as
	''' "Obra_obrSup," and raises ExceptionValoresInvalidos with it. Only Obra_obrSup is checked,
	''' and an empty string passes.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objObraSuprimentosInfo As ObraSuprimentosInfo)
		Dim campos As String = ""
		Try
			If objObraSuprimentosInfo.Obra_obrSup Is Nothing Then
				campos &= "Obra_obrSup,"
			End If
			If campos <> "" Then
				Throw New ExceptionValoresInvalidos("", campos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

#End Region

#Region "Info Methods"

	''' <summary>
	''' Copies an info object into the loaded recordset as an upsert. With rows loaded,
	''' FindByPrimaryKey positions on the matching key, and a new row is added only when that search
	''' ends at EOF, so an existing row is overwritten in place. With no rows loaded, a new row is
	''' always added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objObraSuprimentosInfo As ObraSuprimentosInfo)
		Try
			ValidaDados(objObraSuprimentosInfo)
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objObraSuprimentosInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' A NULL observation in the info is carried over as NULL instead of being read through
			' the typed getter; the other four columns are copied unconditionally.
			If objObraSuprimentosInfo.IsColumnNull(objObraSuprimentosInfo.ColumnNames().ObsOCForn_obrSup) Then
				MyBase.SetColumnNull(objObraSuprimentosInfo.ColumnNames().ObsOCForn_obrSup)
			Else
				Me.ObsOCForn_obrSup = objObraSuprimentosInfo.ObsOCForn_obrSup
			End If
			Me.Empresa_obrSup = objObraSuprimentosInfo.Empresa_obrSup
			Me.Obra_obrSup = objObraSuprimentosInfo.Obra_obrSup
			Me.RecalculaDataEnt_obrSup = objObraSuprimentosInfo.RecalculaDataEnt_obrSup
			Me.HabilitarFollowUP_obrSup = objObraSuprimentosInfo.HabilitarFollowUP_obrSup
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates before the base Insert is called, so a missing Obra_obrSup fails first.
	''' </summary>
	Public Overloads Sub Insert(ByVal objObraSuprimentosInfo As ObraSuprimentosInfo)
		Try
			ValidaDados(objObraSuprimentosInfo)
			MyBase.Insert(objObraSuprimentosInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same order as Insert: validation runs before the base Alter is called.
	''' </summary>
	Public Overloads Sub Alter(ByVal objObraSuprimentosInfo As ObraSuprimentosInfo)
		Try
			ValidaDados(objObraSuprimentosInfo)
			MyBase.Alter(objObraSuprimentosInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info object holding only the two key values and delegates to the info overload of
	''' Delete.
	''' </summary>
	Public Overloads Sub Delete(ByVal Empresa_obrSup As Short, ByVal Obra_obrSup As String)
		Try
			ValidaDELETE(Empresa_obrSup, Obra_obrSup)
			Dim objObraSuprimentosInfo As New ObraSuprimentosInfo()
			objObraSuprimentosInfo.Empresa_obrSup = Empresa_obrSup
			objObraSuprimentosInfo.Obra_obrSup = Obra_obrSup
			Delete(objObraSuprimentosInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base, then removes the same row from the loaded recordset so the local
	''' view matches. The position and filter are saved first and restored afterwards because
	''' FindByPrimaryKey moves the cursor. The search uses a fresh info object carrying only the key
	''' values.
	''' </summary>
	Public Overloads Sub Delete(ByVal objObraSuprimentosInfo As ObraSuprimentosInfo)
		Try
			ValidaDELETE(objObraSuprimentosInfo.Empresa_obrSup, objObraSuprimentosInfo.Obra_obrSup)
			MyBase.Delete(objObraSuprimentosInfo)
			If MyBase.RowCount <> 0 Then
				MyBase.ArmazenarPosicaoEFiltro()
				Dim objInfo As New ObraSuprimentosInfo()
				objInfo.Empresa_obrSup = objObraSuprimentosInfo.Empresa_obrSup
				objInfo.Obra_obrSup = objObraSuprimentosInfo.Obra_obrSup
				MyBase.FindByPrimaryKey(objInfo)
				If Not Me.DefaultView.EOF Then
					' Delete and AcceptChanges both act only on the current row, the one found by
					' key, so other rows are untouched.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new info object.
	''' </summary>
	Public Function GetInfoData() As ObraSuprimentosInfo
		Dim objInfo As New ObraSuprimentosInfo()
		' Data is copied only when the cursor is at neither EOF nor BOF, that is, on a
		' current row. Otherwise a blank info object is returned.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			' A NULL observation is skipped, which leaves the info's own value unset instead of
			' copying a converted NULL.
			If Not MyBase.IsColumnNull(ColumnNames.ObsOCForn_obrSup) Then
				objInfo.ObsOCForn_obrSup = Me.ObsOCForn_obrSup
			End If
			objInfo.Empresa_obrSup = Me.Empresa_obrSup
			objInfo.Obra_obrSup = Me.Obra_obrSup
			objInfo.RecalculaDataEnt_obrSup = Me.RecalculaDataEnt_obrSup
			objInfo.HabilitarFollowUP_obrSup = Me.HabilitarFollowUP_obrSup
		End If
		Return objInfo
	End Function

#End Region

#Region "Parameters"

	''' <summary>
	''' Every read of a property here calls CriaADODBAParameter again rather than returning a stored
	''' instance. Sizes are 1000 and 5 for the VarChar columns and 0 for the SmallInt and Bit
	''' columns.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property ObsOCForn_obrSup() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObsOCForn_obrSup", SqlDbType.VarChar, 1000)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_obrSup() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_obrSup", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_obrSup() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_obrSup", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property RecalculaDataEnt_obrSup() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@RecalculaDataEnt_obrSup", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property HabilitarFollowUP_obrSup() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@HabilitarFollowUP_obrSup", SqlDbType.Bit, 0)
			End Get
		End Property

	End Class

#End Region

#Region "Column Names"

	''' <summary>
	''' COM-visible instance form of the column names, returned by ColumnNamesCOM; each property
	''' returns the same text as the matching ColumnNames constant.
	''' </summary>
	<ComClass()> _
	Public Class ObraSuprimentosColumnNames

		Public ReadOnly Property ObsOCForn_obrSup() As String
			Get
				Return "ObsOCForn_obrSup"
			End Get
		End Property

		Public ReadOnly Property Empresa_obrSup() As String
			Get
				Return "Empresa_obrSup"
			End Get
		End Property

		Public ReadOnly Property Obra_obrSup() As String
			Get
				Return "Obra_obrSup"
			End Get
		End Property

		Public ReadOnly Property RecalculaDataEnt_obrSup() As String
			Get
				Return "RecalculaDataEnt_obrSup"
			End Get
		End Property

		Public ReadOnly Property HabilitarFollowUP_obrSup() As String
			Get
				Return "HabilitarFollowUP_obrSup"
			End Get
		End Property

	End Class

	''' <summary>
	''' Column names as constants, used for field lookup, null checks and where and join keys;
	''' hidden from COM.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const ObsOCForn_obrSup As String = "ObsOCForn_obrSup"
		Public Const Empresa_obrSup As String = "Empresa_obrSup"
		Public Const Obra_obrSup As String = "Obra_obrSup"
		Public Const RecalculaDataEnt_obrSup As String = "RecalculaDataEnt_obrSup"
		Public Const HabilitarFollowUP_obrSup As String = "HabilitarFollowUP_obrSup"
	End Class

#End Region

#Region "Fields"

	''' <summary>
	''' Per-entity storage for the field references that GetField receives; each property is a plain
	''' get and set.
	''' </summary>
	Private Class MyFields
		Private _ObsOCForn_obrSup As UAUADODB.Field
		Private _Empresa_obrSup As UAUADODB.Field
		Private _Obra_obrSup As UAUADODB.Field
		Private _RecalculaDataEnt_obrSup As UAUADODB.Field
		Private _HabilitarFollowUP_obrSup As UAUADODB.Field

		Public Property ObsOCForn_obrSup() As UAUADODB.Field
			Get
				Return _ObsOCForn_obrSup
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ObsOCForn_obrSup = Value
			End Set
		End Property

		Public Property Empresa_obrSup() As UAUADODB.Field
			Get
				Return _Empresa_obrSup
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Empresa_obrSup = Value
			End Set
		End Property

		Public Property Obra_obrSup() As UAUADODB.Field
			Get
				Return _Obra_obrSup
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Obra_obrSup = Value
			End Set
		End Property

		Public Property RecalculaDataEnt_obrSup() As UAUADODB.Field
			Get
				Return _RecalculaDataEnt_obrSup
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_RecalculaDataEnt_obrSup = Value
			End Set
		End Property

		Public Property HabilitarFollowUP_obrSup() As UAUADODB.Field
			Get
				Return _HabilitarFollowUP_obrSup
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_HabilitarFollowUP_obrSup = Value
			End Set
		End Property
	End Class

#End Region

#Region "Where Clause"
	''' <summary>
	''' Filter builder. Each column property returns an equality WhereParameter that is registered
	''' on the entity's Query under its QuerySource.
	''' </summary>
	<ComVisible(False)> _
    Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

#Region "WhereParameter TearOff's"
		''' <summary>
		''' Every read of a property here creates and registers a new parameter, so reading the same
		''' column twice adds two conditions; the cached properties of WhereClause avoid that.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property ObsOCForn_obrSup() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObsOCForn_obrSup, Parameters.ObsOCForn_obrSup, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_obrSup() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_obrSup, Parameters.Empresa_obrSup, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_obrSup() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_obrSup, Parameters.Obra_obrSup, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RecalculaDataEnt_obrSup() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.RecalculaDataEnt_obrSup, Parameters.RecalculaDataEnt_obrSup, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HabilitarFollowUP_obrSup() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.HabilitarFollowUP_obrSup, Parameters.HabilitarFollowUP_obrSup, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' The first read registers a parameter through TearOff and stores it. Later reads return
		''' that same parameter without registering again, until WhereClauseReset clears it.
		''' </summary>
		Public ReadOnly Property ObsOCForn_obrSup() As WhereParameter 
			Get
				If _ObsOCForn_obrSup_W Is Nothing Then
					_ObsOCForn_obrSup_W = TearOff.ObsOCForn_obrSup
				End If
				Return _ObsOCForn_obrSup_W
			End Get
		End Property

		Public ReadOnly Property Empresa_obrSup() As WhereParameter 
			Get
				If _Empresa_obrSup_W Is Nothing Then
					_Empresa_obrSup_W = TearOff.Empresa_obrSup
				End If
				Return _Empresa_obrSup_W
			End Get
		End Property

		Public ReadOnly Property Obra_obrSup() As WhereParameter 
			Get
				If _Obra_obrSup_W Is Nothing Then
					_Obra_obrSup_W = TearOff.Obra_obrSup
				End If
				Return _Obra_obrSup_W
			End Get
		End Property

		Public ReadOnly Property RecalculaDataEnt_obrSup() As WhereParameter 
			Get
				If _RecalculaDataEnt_obrSup_W Is Nothing Then
					_RecalculaDataEnt_obrSup_W = TearOff.RecalculaDataEnt_obrSup
				End If
				Return _RecalculaDataEnt_obrSup_W
			End Get
		End Property

		Public ReadOnly Property HabilitarFollowUP_obrSup() As WhereParameter 
			Get
				If _HabilitarFollowUP_obrSup_W Is Nothing Then
					_HabilitarFollowUP_obrSup_W = TearOff.HabilitarFollowUP_obrSup
				End If
				Return _HabilitarFollowUP_obrSup_W
			End Get
		End Property


		Private _ObsOCForn_obrSup_W As WhereParameter = Nothing
		Private _Empresa_obrSup_W As WhereParameter = Nothing
		Private _Obra_obrSup_W As WhereParameter = Nothing
		Private _RecalculaDataEnt_obrSup_W As WhereParameter = Nothing
		Private _HabilitarFollowUP_obrSup_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the stored parameters and flushes those already registered on the Query, so the
		''' next column read starts a fresh filter. Clearing only one side would leave the stored
		''' values and the query out of step.
		''' </summary>
		Public Sub WhereClauseReset()

			_ObsOCForn_obrSup_W = Nothing
			_Empresa_obrSup_W = Nothing
			_Obra_obrSup_W = Nothing
			_RecalculaDataEnt_obrSup_W = Nothing
			_HabilitarFollowUP_obrSup_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Created once per clause and bound to it, so its properties reach the entity through this
		''' clause.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _entity As BusinessEntity
    End Class	

	''' <summary>
	''' Same scheme as WhereClause, but parameters are registered through
	''' Query.AddAggregateParameter, which takes no query source.
	''' </summary>
	<ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' As with the where tear-off, each read creates and registers a new aggregate parameter.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property ObsOCForn_obrSup() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObsOCForn_obrSup, Parameters.ObsOCForn_obrSup)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_obrSup() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_obrSup, Parameters.Empresa_obrSup)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_obrSup() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_obrSup, Parameters.Obra_obrSup)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RecalculaDataEnt_obrSup() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RecalculaDataEnt_obrSup, Parameters.RecalculaDataEnt_obrSup)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HabilitarFollowUP_obrSup() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HabilitarFollowUP_obrSup, Parameters.HabilitarFollowUP_obrSup)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region	

        ''' <summary>
        ''' Cached like the where properties. AggregateClauseReset clears these and flushes the
        ''' query's aggregate list, so a later read registers again.
        ''' </summary>
        Public ReadOnly Property ObsOCForn_obrSup() As AggregateParameter
            Get
                If _ObsOCForn_obrSup_W Is Nothing Then
                    _ObsOCForn_obrSup_W = TearOff.ObsOCForn_obrSup
                End If
                Return _ObsOCForn_obrSup_W
            End Get
        End Property

        Public ReadOnly Property Empresa_obrSup() As AggregateParameter
            Get
                If _Empresa_obrSup_W Is Nothing Then
                    _Empresa_obrSup_W = TearOff.Empresa_obrSup
                End If
                Return _Empresa_obrSup_W
            End Get
        End Property

        Public ReadOnly Property Obra_obrSup() As AggregateParameter
            Get
                If _Obra_obrSup_W Is Nothing Then
                    _Obra_obrSup_W = TearOff.Obra_obrSup
                End If
                Return _Obra_obrSup_W
            End Get
        End Property

        Public ReadOnly Property RecalculaDataEnt_obrSup() As AggregateParameter
            Get
                If _RecalculaDataEnt_obrSup_W Is Nothing Then
                    _RecalculaDataEnt_obrSup_W = TearOff.RecalculaDataEnt_obrSup
                End If
                Return _RecalculaDataEnt_obrSup_W
            End Get
        End Property

        Public ReadOnly Property HabilitarFollowUP_obrSup() As AggregateParameter
            Get
                If _HabilitarFollowUP_obrSup_W Is Nothing Then
                    _HabilitarFollowUP_obrSup_W = TearOff.HabilitarFollowUP_obrSup
                End If
                Return _HabilitarFollowUP_obrSup_W
            End Get
        End Property

        Private _ObsOCForn_obrSup_W As AggregateParameter = Nothing
        Private _Empresa_obrSup_W As AggregateParameter = Nothing
        Private _Obra_obrSup_W As AggregateParameter = Nothing
        Private _RecalculaDataEnt_obrSup_W As AggregateParameter = Nothing
        Private _HabilitarFollowUP_obrSup_W As AggregateParameter = Nothing

        Public Sub AggregateClauseReset()

            _ObsOCForn_obrSup_W = Nothing
            _Empresa_obrSup_W = Nothing
            _Obra_obrSup_W = Nothing
            _RecalculaDataEnt_obrSup_W = Nothing
            _HabilitarFollowUP_obrSup_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _tearOff As TearOffAggregateParameter
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _entity As BusinessEntity
    End Class	

#End Region	

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter, the condition set for one joined alias, and exposes per-column
	''' conditions on this table. Unlike the where builder, the tear-off first looks the column up
	''' in the JoinParameter's JoinConditions, so repeated reads reuse one condition even across
	''' separate JoinClause instances.
	''' </summary>
	<ComVisible(False)> _
    Public Class JoinClause

#Region "JoinParameter TearOff's"
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property ObsOCForn_obrSup() As JoinCondition
				Get
					Dim where As JoinCondition
					' Conditions are keyed by the bare column name and created with an Equal
					' operand and the table name ObraSuprimentos.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ObsOCForn_obrSup) Then
						where = Me._clause.JoinConditions(ColumnNames.ObsOCForn_obrSup)
					Else
						where = New JoinCondition(ColumnNames.ObsOCForn_obrSup, Parameters.ObsOCForn_obrSup, "", WhereParameter.Operand.Equal, False, Nothing, "ObraSuprimentos")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_obrSup() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_obrSup) Then
						where = Me._clause.JoinConditions(ColumnNames.Empresa_obrSup)
					Else
						where = New JoinCondition(ColumnNames.Empresa_obrSup, Parameters.Empresa_obrSup, "", WhereParameter.Operand.Equal, False, Nothing, "ObraSuprimentos")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_obrSup() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_obrSup) Then
						where = Me._clause.JoinConditions(ColumnNames.Obra_obrSup)
					Else
						where = New JoinCondition(ColumnNames.Obra_obrSup, Parameters.Obra_obrSup, "", WhereParameter.Operand.Equal, False, Nothing, "ObraSuprimentos")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property RecalculaDataEnt_obrSup() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.RecalculaDataEnt_obrSup) Then
						where = Me._clause.JoinConditions(ColumnNames.RecalculaDataEnt_obrSup)
					Else
						where = New JoinCondition(ColumnNames.RecalculaDataEnt_obrSup, Parameters.RecalculaDataEnt_obrSup, "", WhereParameter.Operand.Equal, False, Nothing, "ObraSuprimentos")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property HabilitarFollowUP_obrSup() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.HabilitarFollowUP_obrSup) Then
						where = Me._clause.JoinConditions(ColumnNames.HabilitarFollowUP_obrSup)
					Else
						where = New JoinCondition(ColumnNames.HabilitarFollowUP_obrSup, Parameters.HabilitarFollowUP_obrSup, "", WhereParameter.Operand.Equal, False, Nothing, "ObraSuprimentos")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
#End Region	

		''' <summary>
		''' Caches the condition per JoinClause instance. JoinsProxy creates a new JoinClause on
		''' each lookup, so these caches start empty each time, while JoinConditions still prevents
		''' duplicates.
		''' </summary>
		Public ReadOnly Property ObsOCForn_obrSup() As JoinCondition
			Get
				If _ObsOCForn_obrSup_J Is Nothing Then
					_ObsOCForn_obrSup_J = TearOff.ObsOCForn_obrSup
				End If
				Return _ObsOCForn_obrSup_J
			End Get
		End Property

		Public ReadOnly Property Empresa_obrSup() As JoinCondition
			Get
				If _Empresa_obrSup_J Is Nothing Then
					_Empresa_obrSup_J = TearOff.Empresa_obrSup
				End If
				Return _Empresa_obrSup_J
			End Get
		End Property

		Public ReadOnly Property Obra_obrSup() As JoinCondition
			Get
				If _Obra_obrSup_J Is Nothing Then
					_Obra_obrSup_J = TearOff.Obra_obrSup
				End If
				Return _Obra_obrSup_J
			End Get
		End Property

		Public ReadOnly Property RecalculaDataEnt_obrSup() As JoinCondition
			Get
				If _RecalculaDataEnt_obrSup_J Is Nothing Then
					_RecalculaDataEnt_obrSup_J = TearOff.RecalculaDataEnt_obrSup
				End If
				Return _RecalculaDataEnt_obrSup_J
			End Get
		End Property

		Public ReadOnly Property HabilitarFollowUP_obrSup() As JoinCondition
			Get
				If _HabilitarFollowUP_obrSup_J Is Nothing Then
					_HabilitarFollowUP_obrSup_J = TearOff.HabilitarFollowUP_obrSup
				End If
				Return _HabilitarFollowUP_obrSup_J
			End Get
		End Property

		Private _ObsOCForn_obrSup_J As JoinCondition = Nothing
		Private _Empresa_obrSup_J As JoinCondition = Nothing
		Private _Obra_obrSup_J As JoinCondition = Nothing
		Private _RecalculaDataEnt_obrSup_J As JoinCondition = Nothing
		Private _HabilitarFollowUP_obrSup_J As JoinCondition = Nothing

		''' <summary>
		''' Only constructor; the tear-off created later is bound to this JoinParameter, not to the
		''' clause.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub

		Private _tearOff As TearOffJoinParameter
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Forwarded to the JoinParameter, which holds the result-column list for the joined table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the shared conditions and this instance's cache together, so a later column read
		''' creates a new condition instead of returning a removed one.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._ObsOCForn_obrSup_J = Nothing
			Me._Empresa_obrSup_J = Nothing
			Me._Obra_obrSup_J = Nothing
			Me._RecalculaDataEnt_obrSup_J = Nothing
			Me._HabilitarFollowUP_obrSup_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As DAL.WhereParameter.Operand = DAL.WhereParameter.Operand.Equal) As JoinCondition
			Dim where As JoinCondition
			Dim WherePhaseName As String
			If FromJoinClause Is Nothing Then
				WherePhaseName = ColumnParameter.Name.Replace("@", "")
			Else
				WherePhaseName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & ".[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			If Me._joinparameter.JoinConditions.ContainsKey(WherePhaseName) = True Then
				where = Me._joinparameter.JoinConditions.Item(WherePhaseName)
			Else
				where = New JoinCondition(WherePhaseName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(where)
			End If
			Return where
		End Function

		Private _joinparameter As JoinParameter

    End Class	

#End Region	

#Region "-- Dynamic Querys --"	

	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter
		''' <summary>
		''' Returns a new JoinClause over the stored JoinParameter on every call, or Nothing when
		''' the alias is not in the list, so callers must check the result before use.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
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
