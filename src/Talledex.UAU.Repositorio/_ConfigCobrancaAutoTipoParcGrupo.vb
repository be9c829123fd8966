' Maps the ConfigCobrancaAutoTipoParcGrupo table, keyed by NumCca_ccatpg, TipoParGerar_ccatpg and
' TipoParAgrupar_ccatpg, onto the row-cursor entity it inherits. Loads fill the base with rows,
' and the typed and s_ properties read and write the current row. The Get*Command overrides give
' the base its insert, update and delete commands. The Info-based AddNew, Insert and Alter check
' required fields first and then hand off to the base; Delete also drops the matching loaded row.
' Where, Aggregate and Joins are built lazily per entity and register parameters on the base Query
' as they are read, so reads shape the query.
Imports System.Text
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

''' <summary>
''' Must be subclassed; the Where, Aggregate and Joins helpers are instance fields, so conditions
''' built on one entity stay on that entity's Query.
''' </summary>
Public MustInherit Class _ConfigCobrancaAutoTipoParcGrupo
	Inherits SqlClientEntity

	Private fields As MyFields = New MyFields()
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Dim _joins As JoinsProxy = Nothing

	Public Sub New()
		' QuerySource is the table name spliced into every SQL string built here and passed with
		' each Where registration.
		Me.QuerySource = "ConfigCobrancaAutoTipoParcGrupo"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' The statement has no placeholders, so a Nothing parameter list is passed; every row of the
	''' table is loaded.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim listaParametros As ListDictionary = Nothing

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Arguments come in the order NumCca, TipoParAgrupar, TipoParGerar, which is the order of
	''' GetPrimaryKeyFields and Delete, while the list below is filled NumCca, TipoParGerar,
	''' TipoParAgrupar; callers must pass the two codes in argument order, because swapping them
	''' looks up a different key.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumCca_ccatpg As Integer, ByVal TipoParAgrupar_ccatpg As String, ByVal TipoParGerar_ccatpg As String) As Boolean

		Dim listaParametros As ListDictionary = New ListDictionary()
		Dim cols As String = ""

		listaParametros.Add(_ConfigCobrancaAutoTipoParcGrupo.Parameters.NumCca_ccatpg, NumCca_ccatpg)
		listaParametros.Add(_ConfigCobrancaAutoTipoParcGrupo.Parameters.TipoParGerar_ccatpg, TipoParGerar_ccatpg)
		listaParametros.Add(_ConfigCobrancaAutoTipoParcGrupo.Parameters.TipoParAgrupar_ccatpg, TipoParAgrupar_ccatpg)

		' The declaration prefix is built from the parameter list, so the three Add calls above
		' must run before it.
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)

		' cols is still empty here, so the WHERE condition is only the GetWherePrimaryKey text
		' appended at the end: prefix, then SELECT * FROM [ConfigCobrancaAutoTipoParcGrupo] WHERE,
		' then the key condition.
		strSQL += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & cols

		cols += Me.GetWherePrimaryKey

		Return MyBase.LoadFromSql(strSQL & cols, listaParametros, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' A Static local in an instance method is kept per instance, so the first call on an entity
	''' builds the wrapper and later calls on that entity return the same object.
	''' </summary>
	Public Function ColumnNamesCOM() As ConfigCobrancaAutoTipoParcGrupoColumnNames
		Static objColumnNames As ConfigCobrancaAutoTipoParcGrupoColumnNames

		If objColumnNames Is Nothing Then
			objColumnNames = New ConfigCobrancaAutoTipoParcGrupoColumnNames()
		End If

		Return objColumnNames
	End Function

#Region "Properties"
	''' <summary>
	''' Each typed property goes through GetField with its Field slot and column name and acts on
	''' whatever row the cursor is on, so position the cursor first with a load or Item.
	''' </summary>
	Public Overridable Property NumCca_ccatpg As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCca_ccatpg, ColumnNames.NumCca_ccatpg))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumCca_ccatpg, ColumnNames.NumCca_ccatpg), Value)
		End Set
	End Property

	Public Overridable Property TipoParGerar_ccatpg As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.TipoParGerar_ccatpg, ColumnNames.TipoParGerar_ccatpg))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.TipoParGerar_ccatpg, ColumnNames.TipoParGerar_ccatpg), Value)
		End Set
	End Property

	Public Overridable Property TipoParAgrupar_ccatpg As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.TipoParAgrupar_ccatpg, ColumnNames.TipoParAgrupar_ccatpg))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.TipoParAgrupar_ccatpg, ColumnNames.TipoParAgrupar_ccatpg), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_ccatpg As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_ccatpg, ColumnNames.UsrCad_ccatpg))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_ccatpg, ColumnNames.UsrCad_ccatpg), Value)
		End Set
	End Property

	''' <summary>
	''' ValidaDadosNotNull treats DateTime.MinValue, the default, as missing, so an Info whose date
	''' was never set fails before its value reaches this setter.
	''' </summary>
	Public Overridable Property DataCad_ccatpg As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_ccatpg, ColumnNames.DataCad_ccatpg))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_ccatpg, ColumnNames.DataCad_ccatpg), Value)
		End Set
	End Property
#End Region

#Region "String Properties"
	''' <summary>
	''' The s_ properties map SQL NULL to an empty string in both directions. A null column reads as
	''' an empty string, and assigning an empty string sets the column null instead of converting
	''' it. The VB = operator also treats Nothing as equal to String.Empty, so assigning Nothing
	''' nulls the column too.
	''' </summary>
	Public Overridable Property s_NumCca_ccatpg As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumCca_ccatpg) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCca_ccatpg, ColumnNames.NumCca_ccatpg))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumCca_ccatpg)
			Else
				' A non-empty value is converted by SetIntegerAsString and then stored through the
				' typed property, so both setters write the same field; text that is not a number
				' is handled by that helper, not here.
				Me.NumCca_ccatpg = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoParGerar_ccatpg As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TipoParGerar_ccatpg) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoParGerar_ccatpg, ColumnNames.TipoParGerar_ccatpg))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.TipoParGerar_ccatpg)
			Else
				Me.TipoParGerar_ccatpg = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoParAgrupar_ccatpg As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TipoParAgrupar_ccatpg) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoParAgrupar_ccatpg, ColumnNames.TipoParAgrupar_ccatpg))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.TipoParAgrupar_ccatpg)
			Else
				Me.TipoParAgrupar_ccatpg = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_ccatpg As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrCad_ccatpg) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_ccatpg, ColumnNames.UsrCad_ccatpg))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrCad_ccatpg)
			Else
				Me.UsrCad_ccatpg = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_ccatpg As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataCad_ccatpg) Then
				Return String.Empty
			End If
			' Dates are formatted by GetDateTimeAsString and parsed by SetDateTimeAsString, so a
			' value read here only round-trips if the two helpers agree on the format.
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_ccatpg, ColumnNames.DataCad_ccatpg))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataCad_ccatpg)
			Else
				Me.DataCad_ccatpg = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
#End Region

	''' <summary>
	''' Built once per entity and then kept; conditions added through it stay registered on the base
	''' Query until WhereClauseReset runs.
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
	''' Built once per entity; aggregate parameters added through it stay on the base Query until
	''' AggregateClauseReset runs.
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
	''' The column list and the placeholder list both come from the parameters CreateParameters
	''' appends, so their order and count always match. With the five parameters the text is INSERT
	''' INTO [ConfigCobrancaAutoTipoParcGrupo]
	''' ([NumCca_ccatpg],[TipoParGerar_ccatpg],[TipoParAgrupar_ccatpg],[UsrCad_ccatpg],[DataCad_ccatpg])
	''' VALUES (?,?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New CommandClass()
		Dim strColName As New StringBuilder()
		Dim strParams As New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		Dim p As Parameter

		For Each p In cmd.Parameters
			' Parameter names carry an @ prefix, and stripping it yields the column name, so each
			' parameter name must equal its column name with @ added.
			strColName.Append("[" + p.Name.Replace("@", "") + "]" + ",")
			strParams.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma the loop left. It needs at least one
		' parameter, because an empty builder would give a length of -1.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strColName.ToString(0, strColName.Length - 1), strParams.ToString(0, strParams.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' Uses the same five parameters as the insert command; GetSQLUpdate derives the statement text
	''' from that collection, so a change to CreateParameters affects both commands.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Only the three key parameters are appended, the same three columns GetPrimaryKeyFields
	''' lists. The declaration text is built from the command's parameters, so it must come after
	''' the Append calls and is placed ahead of the DELETE.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim cmd As Command = New CommandClass

		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.NumCca_ccatpg)
		cmd.Parameters.Append(Parameters.TipoParGerar_ccatpg)
		cmd.Parameters.Append(Parameters.TipoParAgrupar_ccatpg)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey

		Return cmd

	End Function

	''' <summary>
	''' This order fixes the order of the INSERT column list, its ? placeholders and the collection
	''' GetSQLUpdate receives; keep all five in step with ColumnNames and Parameters.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.NumCca_ccatpg)
		cmd.Parameters.Append(Parameters.TipoParGerar_ccatpg)
		cmd.Parameters.Append(Parameters.TipoParAgrupar_ccatpg)
		cmd.Parameters.Append(Parameters.UsrCad_ccatpg)
		cmd.Parameters.Append(Parameters.DataCad_ccatpg)

	End Sub

	''' <summary>
	''' Supplies the composite key to the base class in the order NumCca, TipoParAgrupar,
	''' TipoParGerar, the same order LoadByPrimaryKey and Delete take their arguments.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Dim keyFields As New List(Of String)()

		keyFields.Add(ColumnNames.NumCca_ccatpg)
		keyFields.Add(ColumnNames.TipoParAgrupar_ccatpg)
		keyFields.Add(ColumnNames.TipoParGerar_ccatpg)

		Return keyFields.ToArray

	End Function

	''' <summary>
	''' Positions the cursor by rewinding and stepping forward. Index 2 calls MoveNext twice,
	''' landing on the third row. Index 0 or a negative index stays on the first row. An index
	''' of RowCount or more steps RowCount - 1 times, to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		' With RowCount 0, an index of 0 takes this branch because 0 >= 0; the loop 0 To -2 runs
		' no times, so the cursor is only rewound on the empty set.
		If (Index >= Me.RowCount) Then

			Me.Rewind()

			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next

			Return
		End If


		If (Index <= 0) Then

			Me.Rewind()

			Return
		End If
		' Here 0 < Index < RowCount, so Index moves always reach a real row. For example, with
		' RowCount 4 and Index 3, the loop runs for i = 0, 1, 2 and lands on the fourth row.
		Me.Rewind()
		For i = 0 To Index - 1
			Me.MoveNext()
		Next

	End Sub

	''' <summary>
	''' The proxy is handed to Query.SetJoins only when it is first created, so every later read
	''' works on the join list the query already holds.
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
	''' A bare Throw rethrows with the original stack trace; the Try adds no handling of its own.
	''' </summary>
	Private Sub ValidaDados(objConfigCobrancaAutoTipoParcGrupoInfo As ConfigCobrancaAutoTipoParcGrupoInfo)
		Try
			ValidaDadosNotNull(objConfigCobrancaAutoTipoParcGrupoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(NumCca_ccatpg As Integer, TipoParAgrupar_ccatpg As String, TipoParGerar_ccatpg As String)
	End Sub

	Private Sub ValidaDadosNotNull(objConfigCobrancaAutoTipoParcGrupoInfo As ConfigCobrancaAutoTipoParcGrupoInfo)
		Dim strCamposNotNull As String = ""

		Try

			' Is Nothing rejects only a missing string, so an empty string passes. NumCca_ccatpg
			' is an Integer and is not checked, so 0 is accepted.
			If objConfigCobrancaAutoTipoParcGrupoInfo.TipoParGerar_ccatpg Is Nothing Then
				strCamposNotNull += "TipoParGerar_ccatpg,"
			End If

			If objConfigCobrancaAutoTipoParcGrupoInfo.TipoParAgrupar_ccatpg Is Nothing Then
				strCamposNotNull += "TipoParAgrupar_ccatpg,"
			End If

			If objConfigCobrancaAutoTipoParcGrupoInfo.UsrCad_ccatpg Is Nothing Then
				strCamposNotNull += "UsrCad_ccatpg,"
			End If

			' For a DateTime, = Nothing compares against DateTime.MinValue, so an unset date is
			' reported as missing.
			If objConfigCobrancaAutoTipoParcGrupoInfo.DataCad_ccatpg = Nothing Then
				strCamposNotNull += "DataCad_ccatpg,"
			End If

			' All missing fields are gathered before the throw, so one exception names every one
			' of them, each followed by a comma. For example, UsrCad_ccatpg,DataCad_ccatpg, is
			' passed when both are unset; the first constructor argument is passed empty.
			If strCamposNotNull <> "" Then
				Throw New ExceptionValoresInvalidos("", strCamposNotNull)
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs before any row is touched, so invalid input leaves the cursor and rows as
	''' they were. When rows are loaded, a row whose key matches is reused and overwritten rather
	''' than duplicated. A new row is added only when FindByPrimaryKey ends at EOF or when nothing
	''' is loaded.
	''' </summary>
	Public Overloads Sub AddNew(objConfigCobrancaAutoTipoParcGrupoInfo As ConfigCobrancaAutoTipoParcGrupoInfo)
		Try

			ValidaDados(objConfigCobrancaAutoTipoParcGrupoInfo)

			If Not (Me.RowCount = 0) Then
				MyBase.FindByPrimaryKey(objConfigCobrancaAutoTipoParcGrupoInfo)

				If Me.DefaultView.EOF = True Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' These assignments go to whichever row is current after the branch above, new or
			' found; the key fields are written too, so a reused row keeps the same key values.
			Me.NumCca_ccatpg = objConfigCobrancaAutoTipoParcGrupoInfo.NumCca_ccatpg
			Me.TipoParGerar_ccatpg = objConfigCobrancaAutoTipoParcGrupoInfo.TipoParGerar_ccatpg
			Me.TipoParAgrupar_ccatpg = objConfigCobrancaAutoTipoParcGrupoInfo.TipoParAgrupar_ccatpg
			Me.UsrCad_ccatpg = objConfigCobrancaAutoTipoParcGrupoInfo.UsrCad_ccatpg
			Me.DataCad_ccatpg = objConfigCobrancaAutoTipoParcGrupoInfo.DataCad_ccatpg
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs first, so a missing required field throws before the base insert is
	''' attempted.
	''' </summary>
	Public Sub Insert(objConfigCobrancaAutoTipoParcGrupoInfo As ConfigCobrancaAutoTipoParcGrupoInfo)
		Try

			ValidaDados(objConfigCobrancaAutoTipoParcGrupoInfo)

			MyBase.Insert(objConfigCobrancaAutoTipoParcGrupoInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same order as Insert: required fields are checked before the base alter runs.
	''' </summary>
	Public Sub Alter(objConfigCobrancaAutoTipoParcGrupoInfo As ConfigCobrancaAutoTipoParcGrupoInfo)
		Try

			ValidaDados(objConfigCobrancaAutoTipoParcGrupoInfo)

			MyBase.Alter(objConfigCobrancaAutoTipoParcGrupoInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Only the key is needed. The Info built here leaves UsrCad_ccatpg and DataCad_ccatpg at their
	''' defaults and never goes through ValidaDados, so those empty fields do not block deletion.
	''' </summary>
	Public Sub Delete(NumCca_ccatpg As Integer, TipoParAgrupar_ccatpg As String, TipoParGerar_ccatpg As String)
		Try

			ValidaDELETE(NumCca_ccatpg, TipoParAgrupar_ccatpg, TipoParGerar_ccatpg)

			Dim objConfigCobrancaAutoTipoParcGrupoInfo As New ConfigCobrancaAutoTipoParcGrupoInfo
			objConfigCobrancaAutoTipoParcGrupoInfo.NumCca_ccatpg = NumCca_ccatpg
			objConfigCobrancaAutoTipoParcGrupoInfo.TipoParGerar_ccatpg = TipoParGerar_ccatpg
			objConfigCobrancaAutoTipoParcGrupoInfo.TipoParAgrupar_ccatpg = TipoParAgrupar_ccatpg

			Delete(objConfigCobrancaAutoTipoParcGrupoInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base first. Then, if rows are loaded, it removes the same key from them
	''' so the loaded set no longer shows the deleted row.
	''' </summary>
	Public Sub Delete(objConfigCobrancaAutoTipoParcGrupoInfo As ConfigCobrancaAutoTipoParcGrupoInfo)
		Dim objConfigCobrancaAutoTipoParcGrupo As New ConfigCobrancaAutoTipoParcGrupo
		Try
			ValidaDELETE(objConfigCobrancaAutoTipoParcGrupoInfo.NumCca_ccatpg, objConfigCobrancaAutoTipoParcGrupoInfo.TipoParAgrupar_ccatpg, objConfigCobrancaAutoTipoParcGrupoInfo.TipoParGerar_ccatpg)

			MyBase.Delete(objConfigCobrancaAutoTipoParcGrupoInfo)

			If Not (Me.RowCount = 0) Then

				' FindByPrimaryKey moves the cursor, so the position and filter are stored before
				' the search and restored after it, whether or not a row was found.
				MyBase.ArmazenarPosicaoEFiltro()

				Dim objInfo As New ConfigCobrancaAutoTipoParcGrupoInfo
				objInfo.NumCca_ccatpg = objConfigCobrancaAutoTipoParcGrupoInfo.NumCca_ccatpg
				objInfo.TipoParGerar_ccatpg = objConfigCobrancaAutoTipoParcGrupoInfo.TipoParGerar_ccatpg
				objInfo.TipoParAgrupar_ccatpg = objConfigCobrancaAutoTipoParcGrupoInfo.TipoParAgrupar_ccatpg
				MyBase.FindByPrimaryKey(objInfo)

				If Me.DefaultView.EOF = False Then
					' adAffectCurrent limits both the delete and AcceptChanges to the found row;
					' other loaded rows and their pending changes are not affected by this scope.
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
	''' EOF or BOF true means there is no current row. In that case the returned object keeps
	''' its default values instead of throwing.
	''' </summary>
	Public Function GetInfoData() As ConfigCobrancaAutoTipoParcGrupoInfo
		Dim objConfigCobrancaAutoTipoParcGrupoInfo As New ConfigCobrancaAutoTipoParcGrupoInfo

		' Or here does not short-circuit, so both EOF and BOF are read; if either is true, all
		' five copies are skipped.
		If Not (Me.DefaultView.EOF Or Me.DefaultView.BOF) Then
			objConfigCobrancaAutoTipoParcGrupoInfo.NumCca_ccatpg = Me.NumCca_ccatpg
			objConfigCobrancaAutoTipoParcGrupoInfo.TipoParGerar_ccatpg = Me.TipoParGerar_ccatpg
			objConfigCobrancaAutoTipoParcGrupoInfo.TipoParAgrupar_ccatpg = Me.TipoParAgrupar_ccatpg
			objConfigCobrancaAutoTipoParcGrupoInfo.UsrCad_ccatpg = Me.UsrCad_ccatpg
			objConfigCobrancaAutoTipoParcGrupoInfo.DataCad_ccatpg = Me.DataCad_ccatpg
		End If

		Return objConfigCobrancaAutoTipoParcGrupoInfo
	End Function

#Region "Parameters"
	''' <summary>
	''' Each property calls the factory on every read rather than caching a Parameter. The third
	''' argument passed is 3 for the two VarChar codes, 8 for UsrCad_ccatpg and 0 for the Int and
	''' DateTime columns.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property NumCca_ccatpg As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCca_ccatpg", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoParGerar_ccatpg As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoParGerar_ccatpg", SqlDbType.VarChar, 3)
			End Get
		End Property

		Public Shared ReadOnly Property TipoParAgrupar_ccatpg As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoParAgrupar_ccatpg", SqlDbType.VarChar, 3)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_ccatpg As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ccatpg", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_ccatpg As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ccatpg", SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class
#End Region

#Region "Column Names COM"
	''' <summary>
	''' COM interop does not expose Const members, so this ComClass relays each ColumnNames constant
	''' through an instance property; ColumnNamesCOM hands out one instance per entity.
	''' </summary>
	<ComClass()> _
	Public Class ConfigCobrancaAutoTipoParcGrupoColumnNames

		Public ReadOnly Property NumCca_ccatpg() As String
			Get
				Return ColumnNames.NumCca_ccatpg
			End Get
		End Property

		Public ReadOnly Property TipoParGerar_ccatpg() As String
			Get
				Return ColumnNames.TipoParGerar_ccatpg
			End Get
		End Property

		Public ReadOnly Property TipoParAgrupar_ccatpg() As String
			Get
				Return ColumnNames.TipoParAgrupar_ccatpg
			End Get
		End Property

		Public ReadOnly Property UsrCad_ccatpg() As String
			Get
				Return ColumnNames.UsrCad_ccatpg
			End Get
		End Property

		Public ReadOnly Property DataCad_ccatpg() As String
			Get
				Return ColumnNames.DataCad_ccatpg
			End Get
		End Property

	End Class
#End Region

#Region "Column Names"
	''' <summary>
	''' These are the column names the typed properties, null checks, GetPrimaryKeyFields and the
	''' Where, Aggregate and Join helpers all key on, so a renamed constant must still match the
	''' table's column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class ColumnNames

		Public Const NumCca_ccatpg As String = "NumCca_ccatpg"
		Public Const TipoParGerar_ccatpg As String = "TipoParGerar_ccatpg"
		Public Const TipoParAgrupar_ccatpg As String = "TipoParAgrupar_ccatpg"
		Public Const UsrCad_ccatpg As String = "UsrCad_ccatpg"
		Public Const DataCad_ccatpg As String = "DataCad_ccatpg"

	End Class
#End Region

#Region "MyFields Class"
	''' <summary>
	''' Holds one Field per column, passed with the matching column name to GetField by every typed
	''' property.
	''' </summary>
	Private Class MyFields

		Public Property NumCca_ccatpg As Field

		Public Property TipoParGerar_ccatpg As Field

		Public Property TipoParAgrupar_ccatpg As Field

		Public Property UsrCad_ccatpg As Field

		Public Property DataCad_ccatpg As Field

	End Class
#End Region

#Region "Where Clause"
	''' <summary>
	''' There are two ways to add a condition. Each plain property registers one WhereParameter for
	''' its column on first read and returns that same one afterwards. TearOff registers a new one
	''' on every read, which allows several conditions on one column. Reading Where.NumCca_ccatpg
	''' twice adds one condition; reading Where.TearOff.NumCca_ccatpg twice adds two.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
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
		<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumCca_ccatpg() As WhereParameter
				Get
					' Each condition starts with the Equal operand and is registered under the
					' entity's QuerySource as soon as the property is read, so a read alone adds
					' it to the query.
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumCca_ccatpg, Parameters.NumCca_ccatpg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property TipoParGerar_ccatpg() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.TipoParGerar_ccatpg, Parameters.TipoParGerar_ccatpg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property TipoParAgrupar_ccatpg() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.TipoParAgrupar_ccatpg, Parameters.TipoParAgrupar_ccatpg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property UsrCad_ccatpg() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ccatpg, Parameters.UsrCad_ccatpg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataCad_ccatpg() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataCad_ccatpg, Parameters.DataCad_ccatpg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property


			Private _clause As WhereClause
		End Class
#End Region

		Public ReadOnly Property NumCca_ccatpg() As WhereParameter
			Get
				If _NumCca_ccatpg_W Is Nothing Then
					_NumCca_ccatpg_W = TearOff.NumCca_ccatpg
				End If
				Return _NumCca_ccatpg_W
			End Get
		End Property

		Public ReadOnly Property TipoParGerar_ccatpg() As WhereParameter
			Get
				If _TipoParGerar_ccatpg_W Is Nothing Then
					_TipoParGerar_ccatpg_W = TearOff.TipoParGerar_ccatpg
				End If
				Return _TipoParGerar_ccatpg_W
			End Get
		End Property

		Public ReadOnly Property TipoParAgrupar_ccatpg() As WhereParameter
			Get
				If _TipoParAgrupar_ccatpg_W Is Nothing Then
					_TipoParAgrupar_ccatpg_W = TearOff.TipoParAgrupar_ccatpg
				End If
				Return _TipoParAgrupar_ccatpg_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ccatpg() As WhereParameter
			Get
				If _UsrCad_ccatpg_W Is Nothing Then
					_UsrCad_ccatpg_W = TearOff.UsrCad_ccatpg
				End If
				Return _UsrCad_ccatpg_W
			End Get
		End Property

		Public ReadOnly Property DataCad_ccatpg() As WhereParameter
			Get
				If _DataCad_ccatpg_W Is Nothing Then
					_DataCad_ccatpg_W = TearOff.DataCad_ccatpg
				End If
				Return _DataCad_ccatpg_W
			End Get
		End Property

		Private _NumCca_ccatpg_W As WhereParameter = Nothing
		Private _TipoParGerar_ccatpg_W As WhereParameter = Nothing
		Private _TipoParAgrupar_ccatpg_W As WhereParameter = Nothing
		Private _UsrCad_ccatpg_W As WhereParameter = Nothing
		Private _DataCad_ccatpg_W As WhereParameter = Nothing

		''' <summary>
		''' Both steps are needed. Flushing alone would leave the caches returning parameters no
		''' longer in the query, and clearing the caches alone would leave the old conditions
		''' registered.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumCca_ccatpg_W = Nothing
			_TipoParGerar_ccatpg_W = Nothing
			_TipoParAgrupar_ccatpg_W = Nothing
			_UsrCad_ccatpg_W = Nothing
			_DataCad_ccatpg_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class
#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Works like WhereClause: the plain properties register and cache one AggregateParameter per
	''' column, while TearOff registers a new one on each read. Unlike where conditions, these are
	''' registered without the table name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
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
		<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumCca_ccatpg() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumCca_ccatpg, Parameters.NumCca_ccatpg)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property TipoParGerar_ccatpg() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.TipoParGerar_ccatpg, Parameters.TipoParGerar_ccatpg)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property TipoParAgrupar_ccatpg() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.TipoParAgrupar_ccatpg, Parameters.TipoParAgrupar_ccatpg)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property UsrCad_ccatpg() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ccatpg, Parameters.UsrCad_ccatpg)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataCad_ccatpg() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ccatpg, Parameters.DataCad_ccatpg)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
#End Region

		Public ReadOnly Property NumCca_ccatpg() As AggregateParameter
			Get
				If _NumCca_ccatpg_W Is Nothing Then
					_NumCca_ccatpg_W = TearOff.NumCca_ccatpg
				End If
				Return _NumCca_ccatpg_W
			End Get
		End Property

		Public ReadOnly Property TipoParGerar_ccatpg() As AggregateParameter
			Get
				If _TipoParGerar_ccatpg_W Is Nothing Then
					_TipoParGerar_ccatpg_W = TearOff.TipoParGerar_ccatpg
				End If
				Return _TipoParGerar_ccatpg_W
			End Get
		End Property

		Public ReadOnly Property TipoParAgrupar_ccatpg() As AggregateParameter
			Get
				If _TipoParAgrupar_ccatpg_W Is Nothing Then
					_TipoParAgrupar_ccatpg_W = TearOff.TipoParAgrupar_ccatpg
				End If
				Return _TipoParAgrupar_ccatpg_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ccatpg() As AggregateParameter
			Get
				If _UsrCad_ccatpg_W Is Nothing Then
					_UsrCad_ccatpg_W = TearOff.UsrCad_ccatpg
				End If
				Return _UsrCad_ccatpg_W
			End Get
		End Property

		Public ReadOnly Property DataCad_ccatpg() As AggregateParameter
			Get
				If _DataCad_ccatpg_W Is Nothing Then
					_DataCad_ccatpg_W = TearOff.DataCad_ccatpg
				End If
				Return _DataCad_ccatpg_W
			End Get
		End Property

		Private _NumCca_ccatpg_W As AggregateParameter = Nothing
		Private _TipoParGerar_ccatpg_W As AggregateParameter = Nothing
		Private _TipoParAgrupar_ccatpg_W As AggregateParameter = Nothing
		Private _UsrCad_ccatpg_W As AggregateParameter = Nothing
		Private _DataCad_ccatpg_W As AggregateParameter = Nothing

		''' <summary>
		''' Caches and registrations are cleared together, for the same reason as in
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_NumCca_ccatpg_W = Nothing
			_TipoParGerar_ccatpg_W = Nothing
			_TipoParAgrupar_ccatpg_W = Nothing
			_UsrCad_ccatpg_W = Nothing
			_DataCad_ccatpg_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class
#End Region

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter from the Joins list. The conditions live in that JoinParameter,
	''' keyed by column text, so a later JoinClause over the same alias still finds conditions added
	''' earlier, even though its own _J caches start empty.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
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
		''' Clears the conditions and the cached properties together, so later property reads create
		''' fresh conditions instead of returning removed ones.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._NumCca_ccatpg_J = Nothing
			Me._TipoParGerar_ccatpg_J = Nothing
			Me._TipoParAgrupar_ccatpg_J = Nothing
			Me._UsrCad_ccatpg_J = Nothing
			Me._DataCad_ccatpg_J = Nothing
		End Sub

		''' <summary>
		''' The key is the bare column name when FromJoinClause is Nothing and alias-qualified
		''' otherwise: for alias c and the NumCca_ccatpg parameter it is [c].[NumCca_ccatpg]. The
		''' bare form equals the keys TearOffJoinParameter uses, so both routes share one condition
		''' per column. An existing key returns the stored condition unchanged, which means Operand
		''' is ignored in that case.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition

			Dim joinCondition As JoinCondition
			Dim joinColumn As String

			If FromJoinClause Is Nothing Then
				joinColumn = ColumnParameter.Name.Replace("@", "")
			Else
				joinColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey(joinColumn) Then
				joinCondition = _joinparameter.JoinConditions.Item(joinColumn)
			Else
				' Unlike the TearOff properties, this passes Nothing as the last argument instead
				' of the table name.
				joinCondition = New JoinCondition(joinColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(joinCondition)
			End If

			Return joinCondition

		End Function

		''' <summary>
		''' Caches the first condition. TearOff already returns an existing keyed condition, so this
		''' cache only saves the dictionary lookup.
		''' </summary>
		Public ReadOnly Property NumCca_ccatpg() As JoinCondition
			Get
				If _NumCca_ccatpg_J Is Nothing Then
					_NumCca_ccatpg_J = TearOff.NumCca_ccatpg
				End If
				Return _NumCca_ccatpg_J
			End Get
		End Property

		Public ReadOnly Property TipoParGerar_ccatpg() As JoinCondition
			Get
				If _TipoParGerar_ccatpg_J Is Nothing Then
					_TipoParGerar_ccatpg_J = TearOff.TipoParGerar_ccatpg
				End If
				Return _TipoParGerar_ccatpg_J
			End Get
		End Property

		Public ReadOnly Property TipoParAgrupar_ccatpg() As JoinCondition
			Get
				If _TipoParAgrupar_ccatpg_J Is Nothing Then
					_TipoParAgrupar_ccatpg_J = TearOff.TipoParAgrupar_ccatpg
				End If
				Return _TipoParAgrupar_ccatpg_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_ccatpg() As JoinCondition
			Get
				If _UsrCad_ccatpg_J Is Nothing Then
					_UsrCad_ccatpg_J = TearOff.UsrCad_ccatpg
				End If
				Return _UsrCad_ccatpg_J
			End Get
		End Property

		Public ReadOnly Property DataCad_ccatpg() As JoinCondition
			Get
				If _DataCad_ccatpg_J Is Nothing Then
					_DataCad_ccatpg_J = TearOff.DataCad_ccatpg
				End If
				Return _DataCad_ccatpg_J
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Looks the condition up by column name and creates it, with Equal and this table's
			''' name, only when it is absent, so repeated reads never add a duplicate key.
			''' </summary>
			Public ReadOnly Property NumCca_ccatpg() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumCca_ccatpg") Then
						joinCondition = Me._clause.JoinConditions.Item("NumCca_ccatpg")
					Else
						joinCondition = New JoinCondition("NumCca_ccatpg", Parameters.NumCca_ccatpg, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAutoTipoParcGrupo")
						Me._clause.AddJoinCondition(joinCondition)
					End If
					Return joinCondition
				End Get
			End Property

			Public ReadOnly Property TipoParGerar_ccatpg() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("TipoParGerar_ccatpg") Then
						joinCondition = Me._clause.JoinConditions.Item("TipoParGerar_ccatpg")
					Else
						joinCondition = New JoinCondition("TipoParGerar_ccatpg", Parameters.TipoParGerar_ccatpg, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAutoTipoParcGrupo")
						Me._clause.AddJoinCondition(joinCondition)
					End If
					Return joinCondition
				End Get
			End Property

			Public ReadOnly Property TipoParAgrupar_ccatpg() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("TipoParAgrupar_ccatpg") Then
						joinCondition = Me._clause.JoinConditions.Item("TipoParAgrupar_ccatpg")
					Else
						joinCondition = New JoinCondition("TipoParAgrupar_ccatpg", Parameters.TipoParAgrupar_ccatpg, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAutoTipoParcGrupo")
						Me._clause.AddJoinCondition(joinCondition)
					End If
					Return joinCondition
				End Get
			End Property

			Public ReadOnly Property UsrCad_ccatpg() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("UsrCad_ccatpg") Then
						joinCondition = Me._clause.JoinConditions.Item("UsrCad_ccatpg")
					Else
						joinCondition = New JoinCondition("UsrCad_ccatpg", Parameters.UsrCad_ccatpg, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAutoTipoParcGrupo")
						Me._clause.AddJoinCondition(joinCondition)
					End If
					Return joinCondition
				End Get
			End Property

			Public ReadOnly Property DataCad_ccatpg() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DataCad_ccatpg") Then
						joinCondition = Me._clause.JoinConditions.Item("DataCad_ccatpg")
					Else
						joinCondition = New JoinCondition("DataCad_ccatpg", Parameters.DataCad_ccatpg, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAutoTipoParcGrupo")
						Me._clause.AddJoinCondition(joinCondition)
					End If
					Return joinCondition
				End Get
			End Property

			Private _clause As JoinParameter
		End Class

		Private _NumCca_ccatpg_J As JoinCondition = Nothing
		Private _TipoParGerar_ccatpg_J As JoinCondition = Nothing
		Private _TipoParAgrupar_ccatpg_J As JoinCondition = Nothing
		Private _UsrCad_ccatpg_J As JoinCondition = Nothing
		Private _DataCad_ccatpg_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' The indexer returns a new JoinClause wrapper on each call when the alias is in the list, and
	''' Nothing otherwise, so callers must check for Nothing before using the result.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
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
