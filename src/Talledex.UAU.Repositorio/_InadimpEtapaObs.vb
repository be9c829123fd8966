' Maps the six columns of the table named by QuerySource onto typed and string properties of a
' SqlClientEntity subclass, with NumIep_ino, NumIne_ino and Num_ino as the primary key. Loading
' builds SELECT text that the base LoadFromSql runs. The Get*Command overrides supply insert,
' update and delete commands whose parameters come from the shared Parameters factories. Methods
' taking an info object validate it first, then either change the loaded rows or delegate to the
' base Insert, Alter and Delete; Delete also removes the matching loaded row. Nested Where,
' Aggregate and Join classes create one condition per column, register it on the base Query and
' cache it until reset.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Abstract entity over the InadimpEtapaObs rows; every typed property reads or writes a column
''' through the base helpers, and concrete objects come from subclasses such as the InadimpEtapaObs
''' class that Delete instantiates.
''' </summary>
Public MustInherit Class _InadimpEtapaObs
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column; every typed and string property passes the matching slot
	''' together with the column name to the base GetField.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Created lazily by the Where and Aggregate properties, so one instance per entity is shared
	''' by all calls.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created on first read of Joins and registered with the Query at that moment only.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	Public Sub New()
		' Every SQL string built in this class takes its table name from QuerySource, so a
		' subclass that changes it redirects loads, inserts and deletes.
		Me.QuerySource = "InadimpEtapaObs"
	End Sub

	''' <summary>
	''' Adds a row through the base; AddNew(info) calls MyBase.AddNew directly, so logic placed in
	''' this override would not run on that path.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Passes Nothing as the parameter list because the statement has no placeholders; the result
	''' is whatever the base LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim lista As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, lista, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads rows matching the three-part key. The values go into the ListDictionary keyed by
	''' Parameter objects, in the same order as GetPrimaryKeyFields, and the text from
	''' CriaDeclaracaoParametros is placed before the SELECT.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumIep_ino As Integer, ByVal NumIne_ino As Short, ByVal Num_ino As Short) As Boolean
		Dim lista As New ListDictionary()
		Dim strWhere As String = ""
		lista.Add(Parameters.NumIep_ino, NumIep_ino)
		lista.Add(Parameters.NumIne_ino, NumIne_ino)
		lista.Add(Parameters.Num_ino, Num_ino)
		Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(lista)
		' strWhere is still empty here, so strSql ends with "WHERE "; the key condition from
		' GetWherePrimaryKey is appended only in the LoadFromSql call, and dropping that
		' concatenation would send a statement ending in WHERE.
		strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		strWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(strSql & strWhere, lista, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The Static local lives per instance of this class, so the first call creates the column-name
	''' object and later calls on the same entity return that same object.
	''' </summary>
	Public Function ColumnNamesCOM() As InadimpEtapaObsColumnNames
		Static wh As InadimpEtapaObsColumnNames
		If wh Is Nothing Then
			wh = New InadimpEtapaObsColumnNames()
		End If
		Return wh
	End Function

#Region "Propriedades"
	''' <summary>
	''' Typed accessors for the current row. Each goes through the base Get/Set helper for its type:
	''' Integer for NumIep_ino, Short for the other two key columns, String for Obs_ino and
	''' UsrCad_ino, Date for DataCad_ino.
	''' </summary>
	Public Overridable Property NumIep_ino() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumIep_ino, ColumnNames.NumIep_ino))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumIep_ino, ColumnNames.NumIep_ino), Value)
		End Set
	End Property

	Public Overridable Property NumIne_ino() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.NumIne_ino, ColumnNames.NumIne_ino))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.NumIne_ino, ColumnNames.NumIne_ino), Value)
		End Set
	End Property

	Public Overridable Property Num_ino() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Num_ino, ColumnNames.Num_ino))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.Num_ino, ColumnNames.Num_ino), Value)
		End Set
	End Property

	Public Overridable Property Obs_ino() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obs_ino, ColumnNames.Obs_ino))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Obs_ino, ColumnNames.Obs_ino), Value)
		End Set
	End Property

	Public Overridable Property DataCad_ino() As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_ino, ColumnNames.DataCad_ino))
		End Get
		Set(ByVal Value As Date)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_ino, ColumnNames.DataCad_ino), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_ino() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_ino, ColumnNames.UsrCad_ino))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_ino, ColumnNames.UsrCad_ino), Value)
		End Set
	End Property
#End Region

#Region "Retorno com maiuscula ou minuscula"
	''' <summary>
	''' String twins of the typed properties. A database null reads as String.Empty and assigning
	''' String.Empty writes a null; other text is converted by the base Set...AsString helper and
	''' stored through the typed property, so the typed setter's rules still apply.
	''' </summary>
	Public Overridable Property s_NumIep_ino() As String

		Get
			If IsColumnNull(ColumnNames.NumIep_ino) Then
				Return String.Empty
			Else
			    Return GetIntegerAsString(GetField(Me.fields.NumIep_ino, ColumnNames.NumIep_ino))
			End If
		End Get

		Set(ByVal Value As String)
			' VB string equality treats Nothing like an empty string, so both Nothing and "" set
			' the column to null; text made only of spaces goes to the conversion branch instead.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumIep_ino)
			Else
				Me.NumIep_ino = SetIntegerAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_NumIne_ino() As String

		Get
			If IsColumnNull(ColumnNames.NumIne_ino) Then
				Return String.Empty
			Else
			    Return GetShortAsString(GetField(Me.fields.NumIne_ino, ColumnNames.NumIne_ino))
			End If
		End Get

		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumIne_ino)
			Else
				Me.NumIne_ino = SetShortAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_Num_ino() As String

		Get
			If IsColumnNull(ColumnNames.Num_ino) Then
				Return String.Empty
			Else
			    Return GetShortAsString(GetField(Me.fields.Num_ino, ColumnNames.Num_ino))
			End If
		End Get

		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Num_ino)
			Else
				Me.Num_ino = SetShortAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_Obs_ino() As String

		Get
			If IsColumnNull(ColumnNames.Obs_ino) Then
				Return String.Empty
			Else
			    Return GetStringAsString(GetField(Me.fields.Obs_ino, ColumnNames.Obs_ino))
			End If
		End Get

		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Obs_ino)
			Else
				Me.Obs_ino = SetStringAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_DataCad_ino() As String

		Get
			If IsColumnNull(ColumnNames.DataCad_ino) Then
				Return String.Empty
			Else
			    ' The date text comes from GetDateTimeAsString, and SetDateTimeAsString must
			    ' accept that same form for a read-then-write round trip to keep the value.
			    Return GetDateTimeAsString(GetField(Me.fields.DataCad_ino, ColumnNames.DataCad_ino))
			End If
		End Get

		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataCad_ino)
			Else
				Me.DataCad_ino = SetDateTimeAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_UsrCad_ino() As String

		Get
			If IsColumnNull(ColumnNames.UsrCad_ino) Then
				Return String.Empty
			Else
			    Return GetStringAsString(GetField(Me.fields.UsrCad_ino, ColumnNames.UsrCad_ino))
			End If
		End Get

		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrCad_ino)
			Else
				Me.UsrCad_ino = SetStringAsString(Value)
			End If
		End Set

	End Property

#End Region

	''' <summary>
	''' Conditions added through this clause are registered on the base Query, not stored here; the
	''' clause itself only caches the per-column condition objects.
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
	''' Works like Where for aggregate parameters, created once per entity on first access.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

#Region "Comandos"
	''' <summary>
	''' Builds a positional INSERT from the parameters CreateParameters appends, so columns and ?
	''' placeholders line up one to one. With six parameters the text is INSERT INTO [table]
	''' ([NumIep_ino],[NumIne_ino],[Num_ino],[Obs_ino],[DataCad_ino],[UsrCad_ino]) VALUES
	''' (?,?,?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()
		Dim sbCampos As New System.Text.StringBuilder()
		Dim sbValores As New System.Text.StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		For Each param As Parameter In cmd.Parameters
			sbCampos.Append("[")
			' The column name is the parameter name with every "@" removed, so each parameter name
			' must equal its column name apart from that prefix.
			sbCampos.Append(param.Name.Replace("@", ""))
			sbCampos.Append("],")
			sbValores.Append("?,")
		Next
		' ToString(0, Length - 1) drops the trailing comma of each builder; with no parameters the
		' length would be -1 and the call would throw, so CreateParameters must append at least
		' one.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbCampos.ToString(0, sbCampos.Length - 1), sbValores.ToString(0, sbValores.Length - 1))
		Return cmd
	End Function

	''' <summary>
	''' The base GetSQLUpdate derives the statement from the parameter collection, so the parameters
	''' must be appended before this call.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Deletes by key only: the three key parameters are appended in GetPrimaryKeyFields order, the
	''' text from CriaDeclaracaoParametros comes first, and the WHERE condition comes from the base
	''' GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim sb As New System.Text.StringBuilder()
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.NumIep_ino)
		cmd.Parameters.Append(Parameters.NumIne_ino)
		cmd.Parameters.Append(Parameters.Num_ino)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' The append order fixes the order of columns and placeholders in the insert and of the
	''' collection given to GetSQLUpdate; a new column needs a line here. Each Parameters property
	''' builds a new Parameter, so commands never share instances.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.NumIep_ino)
		cmd.Parameters.Append(Parameters.NumIne_ino)
		cmd.Parameters.Append(Parameters.Num_ino)
		cmd.Parameters.Append(Parameters.Obs_ino)
		cmd.Parameters.Append(Parameters.DataCad_ino)
		cmd.Parameters.Append(Parameters.UsrCad_ino)
	End Sub

	''' <summary>
	''' The three key columns, in the same order as the key arguments of LoadByPrimaryKey and Delete
	''' and the parameters of GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.NumIep_ino, ColumnNames.NumIne_ino, ColumnNames.Num_ino}
	End Function
#End Region

#Region "Propriedade"
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		' Index counts from zero. An index at or above RowCount steps RowCount - 1 times from the
		' first row, to the last row. For example, with 3 rows and Index 5, it makes 2 moves.
		If Index >= Me.RowCount Then
			Me.Rewind()

				' Runs i from 0 to RowCount - 2, so RowCount - 1 moves; with RowCount 0 the range
				' is empty and only Rewind happens, since any Index of 0 or more lands in this
				' branch.
				For i = 0 To Me.RowCount - 2
					Me.MoveNext()
				Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()

				' Steps from the first row Index times: Index 2 makes moves for i = 0 and 1 and
				' ends on the third row.
				For i = 0 To Index - 1
					Me.MoveNext()
				Next

		End If
	End Sub

#End Region

	''' <summary>
	''' Handed to Query.SetJoins on first access, so later reads add joins to the same list the
	''' query already holds.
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

#Region "Brindar todas as informações necessárias sobre o objeto em capacidade virtual."
	''' <summary>
	''' Only runs the not-null checks; Throw with no argument rethrows the same exception with its
	''' original stack trace, so callers receive the ExceptionValoresInvalidos unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objInadimpEtapaObsInfo As InadimpEtapaObsInfo)
		Try
			'Chamada do método que verifica se os da class são nulos ou vazios
			ValidaDadosNotNull(objInadimpEtapaObsInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub
#End Region

#Region "Brindar todas as informações necessárias sobre o objeto em capacidade virtual."
	Private Sub ValidaDELETE(ByVal NumIep_ino As Integer, ByVal NumIne_ino As Short, ByVal Num_ino As Short)
	End Sub
#End Region

#Region "Brindar todas as informações necessárias sobre o objeto em capacidade virtual."
	''' <summary>
	''' Collects the names of missing fields, each followed by a comma, and throws once at the end.
	''' For example, with Obs_ino and UsrCad_ino both Nothing the message text is
	''' "Obs_ino,UsrCad_ino,". Key fields are not checked here.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objInadimpEtapaObsInfo As InadimpEtapaObsInfo)
		Dim strMensagem As String = ""
		Try

			' Only Nothing is reported; an empty Obs_ino string passes.
			If objInadimpEtapaObsInfo.Obs_ino Is Nothing Then
				strMensagem += "Obs_ino,"
			End If

			If objInadimpEtapaObsInfo.DataCad_ino = "#12:00:00 AM#" Then
				strMensagem += "DataCad_ino,"
			End If

			If objInadimpEtapaObsInfo.UsrCad_ino Is Nothing Then
				strMensagem += "UsrCad_ino,"
			End If

			If strMensagem <> "" Then
				Throw New ExceptionValoresInvalidos("", strMensagem)
			End If
		Catch ex As Exception
			Throw
		End Try

	End Sub
#End Region

#Region "Brindar todas as informações necessárias sobre o objeto em capacidade virtual."
	''' <summary>
	''' Validation runs first, so an invalid object throws before any row is added or changed. When
	''' rows are loaded, FindByPrimaryKey searches for the key: a found row becomes current and is
	''' overwritten, otherwise a new row is added. Adding the same key twice therefore changes one
	''' row rather than creating two.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objInadimpEtapaObsInfo As InadimpEtapaObsInfo)

		Try
			Me.ValidaDados(objInadimpEtapaObsInfo)

				If Me.RowCount <> 0 Then

					Me.FindByPrimaryKey(objInadimpEtapaObsInfo)

					' EOF after the search means no loaded row has this key.
					If Me.DefaultView.EOF Then
						MyBase.AddNew()
					End If

				Else
					MyBase.AddNew()

				End If

			' The key fields are written as well; for a found row this writes back the same key
			' values.
			Me.NumIep_ino = objInadimpEtapaObsInfo.NumIep_ino
			Me.NumIne_ino = objInadimpEtapaObsInfo.NumIne_ino
			Me.Num_ino = objInadimpEtapaObsInfo.Num_ino
			Me.Obs_ino = objInadimpEtapaObsInfo.Obs_ino
			Me.DataCad_ino = objInadimpEtapaObsInfo.DataCad_ino
			Me.UsrCad_ino = objInadimpEtapaObsInfo.UsrCad_ino
		Catch ex As Exception
			Throw
		End Try

	End Sub
#End Region

#Region "Brindar todas as informações necessárias sobre o objeto em capacidade virtual."
	''' <summary>
	''' Validates, then hands the whole info object to the base Insert, which decides what is
	''' written.
	''' </summary>
	Public Overloads Sub Insert(ByVal objInadimpEtapaObsInfo As InadimpEtapaObsInfo)

		Try
			Me.ValidaDados(objInadimpEtapaObsInfo)

			MyBase.Insert(objInadimpEtapaObsInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub
#End Region

#Region "Brindar todas as informações necessárias sobre o objeto em capacidade virtual."
	''' <summary>
	''' Validates, then hands the whole info object to the base Alter.
	''' </summary>
	Public Overloads Sub Alter(ByVal objInadimpEtapaObsInfo As InadimpEtapaObsInfo)

		Try
			Me.ValidaDados(objInadimpEtapaObsInfo)

			MyBase.Alter(objInadimpEtapaObsInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub
#End Region

#Region "Brindar todas as informações necessárias sobre o objeto em capacidade virtual."
	''' <summary>
	''' Builds an info object carrying only the three key values, with the other fields left at
	''' their defaults, and deletes through the overload that takes an info object.
	''' </summary>
	Public Overloads Sub Delete(ByVal NumIep_ino As Integer, ByVal NumIne_ino As Short, ByVal Num_ino As Short)

		Try
			Me.ValidaDELETE(NumIep_ino, NumIne_ino, Num_ino)
			Dim objInadimpEtapaObsInfo As New InadimpEtapaObsInfo

			objInadimpEtapaObsInfo.NumIep_ino = NumIep_ino
			objInadimpEtapaObsInfo.NumIne_ino = NumIne_ino
			objInadimpEtapaObsInfo.Num_ino = Num_ino

			Me.Delete(objInadimpEtapaObsInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub
#End Region

#Region "Brindar todas as informações necessárias sobre o objeto em capacidade virtual."
	''' <summary>
	''' After the base Delete, keeps the loaded rows in step: when rows are loaded, the position and
	''' filter are saved, the row with the same key is looked up, removed from the view and
	''' accepted, and the saved state is restored. With no matching row, only the save and restore
	''' happen.
	''' </summary>
	Public Overloads Sub Delete(ByVal objInadimpEtapaObsInfo As InadimpEtapaObsInfo)
		Dim objInadimpEtapaObs As New InadimpEtapaObs

		Try
			Me.ValidaDELETE(objInadimpEtapaObsInfo.NumIep_ino, objInadimpEtapaObsInfo.NumIne_ino, objInadimpEtapaObsInfo.Num_ino)
			MyBase.Delete(objInadimpEtapaObsInfo)

			If Me.RowCount <> 0 Then

				Me.ArmazenarPosicaoEFiltro()

				' A fresh object holding only the key fields is searched for, so just the key
				' values of the argument reach FindByPrimaryKey.
				Dim objInadimpEtapaObsInfoPk As New InadimpEtapaObsInfo

				objInadimpEtapaObsInfoPk.NumIep_ino = objInadimpEtapaObsInfo.NumIep_ino
				objInadimpEtapaObsInfoPk.NumIne_ino = objInadimpEtapaObsInfo.NumIne_ino
				objInadimpEtapaObsInfoPk.Num_ino = objInadimpEtapaObsInfo.Num_ino


				Me.FindByPrimaryKey(objInadimpEtapaObsInfoPk)

				If Not Me.DefaultView.EOF Then
					' Both calls receive adAffectCurrent so they target the found row.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' Restoring must follow the search and delete, because FindByPrimaryKey moved the
				' position the caller had before.
				Me.RestaurarPosicaoFiltro()

			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub
#End Region

#Region "Brindar todas as informações necessárias sobre o objeto em capacidade virtual."
	''' <summary>
	''' Copies the current row into a new info object, the counterpart of AddNew(info); the result
	''' can be passed back to AddNew, Insert or Alter.
	''' </summary>
	Public Function GetInfoData() As InadimpEtapaObsInfo
		Dim objInadimpEtapaObsInfo As New InadimpEtapaObsInfo
		' Fields are copied unless EOF or BOF is set. In that case the returned object keeps
		' its default values rather than being Nothing.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			objInadimpEtapaObsInfo.NumIep_ino = Me.NumIep_ino
			objInadimpEtapaObsInfo.NumIne_ino = Me.NumIne_ino
			objInadimpEtapaObsInfo.Num_ino = Me.Num_ino
			objInadimpEtapaObsInfo.Obs_ino = Me.Obs_ino
			objInadimpEtapaObsInfo.DataCad_ino = Me.DataCad_ino
			objInadimpEtapaObsInfo.UsrCad_ino = Me.UsrCad_ino
		End If

		Return objInadimpEtapaObsInfo
	End Function
#End Region

#Region "Parametros and Colunas"
	''' <summary>
	''' Factories for the ADO parameter of each column. Names carry the "@" prefix that
	''' GetInsertCommand and AddJoinCondition strip to get column names; sizes are 1000 for Obs_ino,
	''' 8 for UsrCad_ino and 0 for the fixed-size types.
	''' </summary>
	<ComVisible(False)> Public Class Parameters

		Public Shared ReadOnly Property NumIep_ino() As Parameter
			Get
				' A new Parameter is created on every read, so appending the same property to two
				' commands gives each its own object.
				Return UAUADODBUtil.CriaADODBAParameter("@NumIep_ino", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumIne_ino() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumIne_ino", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Num_ino() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_ino", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obs_ino() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obs_ino", System.Data.SqlDbType.VarChar, 1000)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_ino() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ino", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_ino() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ino", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

	End Class

#Region "ColumnNames"
	''' <summary>
	''' COM-visible class returning the same strings as the ColumnNames constants, which COM clients
	''' cannot reach because ColumnNames is marked not visible; obtained through ColumnNamesCOM.
	''' </summary>
	<ComClass()> Public Class InadimpEtapaObsColumnNames

		Public ReadOnly Property NumIep_ino() As String
			Get
				Return ColumnNames.NumIep_ino
			End Get
		End Property

		Public ReadOnly Property NumIne_ino() As String
			Get
				Return ColumnNames.NumIne_ino
			End Get
		End Property

		Public ReadOnly Property Num_ino() As String
			Get
				Return ColumnNames.Num_ino
			End Get
		End Property

		Public ReadOnly Property Obs_ino() As String
			Get
				Return ColumnNames.Obs_ino
			End Get
		End Property

		Public ReadOnly Property DataCad_ino() As String
			Get
				Return ColumnNames.DataCad_ino
			End Get
		End Property

		Public ReadOnly Property UsrCad_ino() As String
			Get
				Return ColumnNames.UsrCad_ino
			End Get
		End Property

	End Class
#End Region

	''' <summary>
	''' Column-name constants used as keys for GetField, IsColumnNull, SetColumnNull,
	''' GetPrimaryKeyFields and the condition builders; each value equals its constant's name.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames
		Public Const NumIep_ino As String = "NumIep_ino"
		Public Const NumIne_ino As String = "NumIne_ino"
		Public Const Num_ino As String = "Num_ino"
		Public Const Obs_ino As String = "Obs_ino"
		Public Const DataCad_ino As String = "DataCad_ino"
		Public Const UsrCad_ino As String = "UsrCad_ino"

	End Class

#End Region

#Region "MyFields"

	''' <summary>
	''' Per-entity holder for the six Field slots passed to GetField, one per column.
	''' </summary>
	Private Class MyFields

		Public Property NumIep_ino() As Field
			Get
				Return Me._NumIep_ino
			End Get

			Set(ByVal value As Field)
				Me._NumIep_ino = value
			End Set
		End Property

		Public Property NumIne_ino() As Field
			Get
				Return Me._NumIne_ino
			End Get

			Set(ByVal value As Field)
				Me._NumIne_ino = value
			End Set
		End Property

		Public Property Num_ino() As Field
			Get
				Return Me._Num_ino
			End Get

			Set(ByVal value As Field)
				Me._Num_ino = value
			End Set
		End Property

		Public Property Obs_ino() As Field
			Get
				Return Me._Obs_ino
			End Get

			Set(ByVal value As Field)
				Me._Obs_ino = value
			End Set
		End Property

		Public Property DataCad_ino() As Field
			Get
				Return Me._DataCad_ino
			End Get

			Set(ByVal value As Field)
				Me._DataCad_ino = value
			End Set
		End Property

		Public Property UsrCad_ino() As Field
			Get
				Return Me._UsrCad_ino
			End Get

			Set(ByVal value As Field)
				Me._UsrCad_ino = value
			End Set
		End Property


		Private _NumIep_ino As Field
		Private _NumIne_ino As Field
		Private _Num_ino As Field
		Private _Obs_ino As Field
		Private _DataCad_ino As Field
		Private _UsrCad_ino As Field
	End Class

#End Region

#Region "Where Clause"
	''' <summary>
	''' Per-column WHERE conditions. Each column property caches its WhereParameter after the first
	''' read, so repeated reads return one condition; the TearOff properties behind them create and
	''' register a new condition on every read.
	''' </summary>
	<ComVisible(False)> Public Class WhereClause

#Region "TearOff's class"

		<ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property NumIep_ino() As WhereParameter
				Get
					' Every condition starts with the Equal operand, and the column's Parameter
					' supplies type and size; AddWhereParemeter receives the entity's QuerySource
					' together with the condition.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumIep_ino, Parameters.NumIep_ino, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumIne_ino() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumIne_ino, Parameters.NumIne_ino, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_ino() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ino, Parameters.Num_ino, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obs_ino() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_ino, Parameters.Obs_ino, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_ino() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_ino, Parameters.DataCad_ino, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_ino() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ino, Parameters.UsrCad_ino, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause As WhereClause
		End Class
#End Region

		Public ReadOnly Property NumIep_ino() As WhereParameter
			Get
				' The first read creates and registers the condition through TearOff; later reads
				' return the cached object without registering it again.
				If _NumIep_ino_W Is Nothing Then
					_NumIep_ino_W = TearOff.NumIep_ino
				End If
				Return _NumIep_ino_W
			End Get
		End Property

		Public ReadOnly Property NumIne_ino() As WhereParameter
			Get
				If _NumIne_ino_W Is Nothing Then
					_NumIne_ino_W = TearOff.NumIne_ino
				End If
				Return _NumIne_ino_W
			End Get
		End Property

		Public ReadOnly Property Num_ino() As WhereParameter
			Get
				If _Num_ino_W Is Nothing Then
					_Num_ino_W = TearOff.Num_ino
				End If
				Return _Num_ino_W
			End Get
		End Property

		Public ReadOnly Property Obs_ino() As WhereParameter
			Get
				If _Obs_ino_W Is Nothing Then
					_Obs_ino_W = TearOff.Obs_ino
				End If
				Return _Obs_ino_W
			End Get
		End Property

		Public ReadOnly Property DataCad_ino() As WhereParameter
			Get
				If _DataCad_ino_W Is Nothing Then
					_DataCad_ino_W = TearOff.DataCad_ino
				End If
				Return _DataCad_ino_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ino() As WhereParameter
			Get
				If _UsrCad_ino_W Is Nothing Then
					_UsrCad_ino_W = TearOff.UsrCad_ino
				End If
				Return _UsrCad_ino_W
			End Get
		End Property

		Private _NumIep_ino_W As WhereParameter = Nothing
		Private _NumIne_ino_W As WhereParameter = Nothing
		Private _Num_ino_W As WhereParameter = Nothing
		Private _Obs_ino_W As WhereParameter = Nothing
		Private _DataCad_ino_W As WhereParameter = Nothing
		Private _UsrCad_ino_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the six cached conditions and flushes the query's where list, so the next
		''' property read registers a fresh condition. Without the flush, old conditions would stay
		''' in the query while this cache no longer points to them.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumIep_ino_W = Nothing
		_NumIne_ino_W = Nothing
		_Num_ino_W = Nothing
		_Obs_ino_W = Nothing
		_DataCad_ino_W = Nothing
		_UsrCad_ino_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity

		''' <summary>
		''' Keeps the owning entity; its Query is where every condition from this clause is
		''' registered.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Private _tearOff As TearOffWhereParameter
		''' <summary>
		''' Built on first use and kept for the clause's lifetime, shared by all six column
		''' properties.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	End Class
#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Mirrors WhereClause for aggregates: cached per-column properties sit on a TearOff that
	''' registers a new AggregateParameter with Query.AddAggregateParameter on each read.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

#Region "AggregateParameter TearOff's"
		<ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub


		Public ReadOnly Property NumIep_ino() As AggregateParameter
			Get
				' Unlike the where conditions, no operand or table name is passed here.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumIep_ino, Parameters.NumIep_ino)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumIne_ino() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumIne_ino, Parameters.NumIne_ino)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Num_ino() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ino, Parameters.Num_ino)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obs_ino() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_ino, Parameters.Obs_ino)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_ino() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ino, Parameters.DataCad_ino)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_ino() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ino, Parameters.UsrCad_ino)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause As AggregateClause
		End Class
#End Region

		Public ReadOnly Property NumIep_ino() As AggregateParameter
			Get
				If _NumIep_ino_W Is Nothing Then
					_NumIep_ino_W = TearOff.NumIep_ino
				End If
				Return _NumIep_ino_W
			End Get
		End Property

		Public ReadOnly Property NumIne_ino() As AggregateParameter
			Get
				If _NumIne_ino_W Is Nothing Then
					_NumIne_ino_W = TearOff.NumIne_ino
				End If
				Return _NumIne_ino_W
			End Get
		End Property

		Public ReadOnly Property Num_ino() As AggregateParameter
			Get
				If _Num_ino_W Is Nothing Then
					_Num_ino_W = TearOff.Num_ino
				End If
				Return _Num_ino_W
			End Get
		End Property

		Public ReadOnly Property Obs_ino() As AggregateParameter
			Get
				If _Obs_ino_W Is Nothing Then
					_Obs_ino_W = TearOff.Obs_ino
				End If
				Return _Obs_ino_W
			End Get
		End Property

		Public ReadOnly Property DataCad_ino() As AggregateParameter
			Get
				If _DataCad_ino_W Is Nothing Then
					_DataCad_ino_W = TearOff.DataCad_ino
				End If
				Return _DataCad_ino_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ino() As AggregateParameter
			Get
				If _UsrCad_ino_W Is Nothing Then
					_UsrCad_ino_W = TearOff.UsrCad_ino
				End If
				Return _UsrCad_ino_W
			End Get
		End Property

		Private _NumIep_ino_W As AggregateParameter = Nothing
		Private _NumIne_ino_W As AggregateParameter = Nothing
		Private _Num_ino_W As AggregateParameter = Nothing
		Private _Obs_ino_W As AggregateParameter = Nothing
		Private _DataCad_ino_W As AggregateParameter = Nothing
		Private _UsrCad_ino_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the query's aggregate list, so later reads
		''' register anew.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumIep_ino_W = Nothing
		_NumIne_ino_W = Nothing
		_Num_ino_W = Nothing
		_Obs_ino_W = Nothing
		_DataCad_ino_W = Nothing
		_UsrCad_ino_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity

		Private _tearOff As TearOffAggregateParameter
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	End Class
#End Region

#Region "Localizar"

	''' <summary>
	''' Wraps one JoinParameter from JoinsProxy and adds per-column join conditions to it. The
	''' cached _J fields live only in this wrapper, but the TearOff looks conditions up by column
	''' name in the JoinParameter, so a new wrapper for the same alias finds conditions already
	''' added instead of duplicating them.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub


		Public ReadOnly Property NumIep_ino() As JoinCondition
			Get
				If _NumIep_ino_J Is Nothing Then
					_NumIep_ino_J = TearOff.NumIep_ino
				End If
				Return _NumIep_ino_J
			End Get
		End Property

		Public ReadOnly Property NumIne_ino() As JoinCondition
			Get
				If _NumIne_ino_J Is Nothing Then
					_NumIne_ino_J = TearOff.NumIne_ino
				End If
				Return _NumIne_ino_J
			End Get
		End Property

		Public ReadOnly Property Num_ino() As JoinCondition
			Get
				If _Num_ino_J Is Nothing Then
					_Num_ino_J = TearOff.Num_ino
				End If
				Return _Num_ino_J
			End Get
		End Property

		Public ReadOnly Property Obs_ino() As JoinCondition
			Get
				If _Obs_ino_J Is Nothing Then
					_Obs_ino_J = TearOff.Obs_ino
				End If
				Return _Obs_ino_J
			End Get
		End Property

		Public ReadOnly Property DataCad_ino() As JoinCondition
			Get
				If _DataCad_ino_J Is Nothing Then
					_DataCad_ino_J = TearOff.DataCad_ino
				End If
				Return _DataCad_ino_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_ino() As JoinCondition
			Get
				If _UsrCad_ino_J Is Nothing Then
					_UsrCad_ino_J = TearOff.UsrCad_ino
				End If
				Return _UsrCad_ino_J
			End Get
		End Property

#Region "JoinParameter TearOff's"
		<ComVisible(False)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub


		Public ReadOnly Property NumIep_ino() As JoinCondition
			Get
				Dim jc As JoinCondition
				' Returns the condition already stored under the column name, otherwise creates
				' one with the Equal operand and table name InadimpEtapaObs and stores it, so each
				' column has at most one such condition per JoinParameter.
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumIep_ino) Then
					jc = _clause.JoinConditions(ColumnNames.NumIep_ino)
				Else
					jc = New JoinCondition(ColumnNames.NumIep_ino, Parameters.NumIep_ino, "", WhereParameter.Operand.Equal, False, Nothing, "InadimpEtapaObs")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property NumIne_ino() As JoinCondition
			Get
				Dim jc As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumIne_ino) Then
					jc = _clause.JoinConditions(ColumnNames.NumIne_ino)
				Else
					jc = New JoinCondition(ColumnNames.NumIne_ino, Parameters.NumIne_ino, "", WhereParameter.Operand.Equal, False, Nothing, "InadimpEtapaObs")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property Num_ino() As JoinCondition
			Get
				Dim jc As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Num_ino) Then
					jc = _clause.JoinConditions(ColumnNames.Num_ino)
				Else
					jc = New JoinCondition(ColumnNames.Num_ino, Parameters.Num_ino, "", WhereParameter.Operand.Equal, False, Nothing, "InadimpEtapaObs")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property Obs_ino() As JoinCondition
			Get
				Dim jc As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Obs_ino) Then
					jc = _clause.JoinConditions(ColumnNames.Obs_ino)
				Else
					jc = New JoinCondition(ColumnNames.Obs_ino, Parameters.Obs_ino, "", WhereParameter.Operand.Equal, False, Nothing, "InadimpEtapaObs")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property DataCad_ino() As JoinCondition
			Get
				Dim jc As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_ino) Then
					jc = _clause.JoinConditions(ColumnNames.DataCad_ino)
				Else
					jc = New JoinCondition(ColumnNames.DataCad_ino, Parameters.DataCad_ino, "", WhereParameter.Operand.Equal, False, Nothing, "InadimpEtapaObs")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property UsrCad_ino() As JoinCondition
			Get
				Dim jc As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_ino) Then
					jc = _clause.JoinConditions(ColumnNames.UsrCad_ino)
				Else
					jc = New JoinCondition(ColumnNames.UsrCad_ino, Parameters.UsrCad_ino, "", WhereParameter.Operand.Equal, False, Nothing, "InadimpEtapaObs")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

			Private _clause As JoinParameter
		End Class
#End Region

		''' <summary>
		''' Delegates to the JoinParameter, which keeps the result columns taken from the joined
		''' table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the conditions held by the JoinParameter and sets this wrapper's cached
		''' properties back to Nothing.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' Clearing the JoinParameter alone would leave the cached fields pointing at removed
			' conditions, so both are reset together.
			Me._joinparameter.JoinConditions.Clear()
			Me._NumIep_ino_J = Nothing
			Me._NumIne_ino_J = Nothing
			Me._Num_ino_J = Nothing
			Me._Obs_ino_J = Nothing
			Me._DataCad_ino_J = Nothing
			Me._UsrCad_ino_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim ColumnName As String
			If FromJoinClause Is Nothing Then
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			Dim jc As JoinCondition
			If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				jc = Me._joinparameter.JoinConditions(ColumnName)
			Else
				' Passes Nothing as the last argument where the TearOff conditions pass the table
				' name.
				jc = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(jc)
			End If

			Return jc
		End Function

		Private _NumIep_ino_J As JoinCondition = Nothing
		Private _NumIne_ino_J As JoinCondition = Nothing
		Private _Num_ino_J As JoinCondition = Nothing
		Private _Obs_ino_J As JoinCondition = Nothing
		Private _DataCad_ino_J As JoinCondition = Nothing
		Private _UsrCad_ino_J As JoinCondition = Nothing


		Private _joinparameter As JoinParameter

		Private _tearOff As TearOffJoinParameter
		''' <summary>
		''' Built from the wrapped JoinParameter on first read and reused by all column properties
		''' of this wrapper.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

	End Class

	''' <summary>
	''' The join list handed to Query.SetJoins; its indexer wraps each stored JoinParameter in a
	''' JoinClause.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an unknown alias and a new JoinClause on each call for a known one,
		''' so cached fields of an earlier wrapper are not shared, while conditions stored in the
		''' JoinParameter are.
		''' </summary>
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
